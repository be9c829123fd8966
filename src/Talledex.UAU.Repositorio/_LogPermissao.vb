' Maps the LogPermissao table onto a recordset-backed entity derived from SqlClientEntity. Typed
' and string-valued properties read and write the current row's columns, and the nested Parameters
' and ColumnNames classes supply the ADODB parameter shapes and column names that every SQL
' builder here reuses. Queries are composed by touching properties of Where, Aggregate and Joins,
' each of which registers a condition with the base Query object before a load runs. Writes go
' through AddNew, Insert, Alter and Delete, which take a LogPermissaoInfo, run the not-null
' validation and then call the base class, which in turn calls the overridden Get...Command
' methods.
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


Imports System.Runtime.InteropServices

''' <summary>
''' Declared MustInherit, so callers work through a derived class; Delete below constructs one named
''' LogPermissao. All column access is routed through base helpers keyed by the column name strings
''' in ColumnNames.
''' </summary>
Public MustInherit Class _LogPermissao
	Inherits SqlClientEntity

#Region "Propriedades do Objeto"

	''' <summary>
	''' QuerySource becomes the table name in every statement built here (SELECT, INSERT, DELETE)
	''' and the source passed with each where condition, so it must be set before any load or
	''' command is built.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "LogPermissao"
	End Sub

	''' <summary>
	''' Adds nothing to the base behaviour; the Overloads AddNew further down is the one that copies
	''' an info object into the new or matching row.
	''' </summary>
	Public Overrides Sub AddNew()    
		MyBase.AddNew()
			
	End Sub

	''' <summary>
	''' Loads every row of the table into this entity's recordset and returns the base loader's
	''' result.
	''' </summary>
	Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing


        ' No parameters are bound, so the statement is plain text with no declaration prefix;
        ' unlike the other builders, the table name is not bracketed here.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the single row whose Num_LogPerm equals the argument, returning the base loader's
	''' result.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey( ByVal Num_LogPerm As Int32) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey as String = ""
				
		' Binds the key value to the @Num_LogPerm parameter shape, the same parameter
		' GetDeleteCommand uses, so both statements match on the one key column.
		parameters.Add(_LogPermissao.Parameters.Num_LogPerm, Num_LogPerm)
	    
		Dim strAux as String 
		' The declaration text built from the parameter list goes first so the parameter names are
		' defined before the SELECT that uses them.
		strAux = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' wherePrimaryKey is still empty when this line runs, so the text ends with the bare WHERE
		' keyword and the condition is added only by the concatenation in the return statement.
		strAux += "SELECT * FROM [" + Me.QuerySource + "]" + " WHERE " + wherePrimaryKey
		' Fetched after the SELECT text is assembled; moving this line above the previous one
		' would place the key condition twice.
		wherePrimaryKey = MyBase.GetWherePrimaryKey()
   
		' Final text is declarations, then SELECT * FROM [LogPermissao] WHERE, then the base
		' class's primary-key condition.
		Return MyBase.LoadFromSql(strAux + wherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)
		
	End Function

	''' <summary>
	''' Created on first use by ColumnNamesCOM and then reused for the lifetime of the entity.
	''' </summary>
	Private m_columnNamesCOM As LogPermissaoColumnNames

	''' <summary>
	''' Gives COM callers, who cannot reach the constants in ColumnNames, an object whose properties
	''' return the same column name strings.
	''' </summary>
	Public Function ColumnNamesCOM() As LogPermissaoColumnNames
		If m_columnNamesCOM Is Nothing Then
			m_columnNamesCOM = New LogPermissaoColumnNames()
		End If
		Return m_columnNamesCOM
	End Function

	''' <summary>
	''' Each typed accessor passes its MyFields slot and the matching column name to GetField, then
	''' converts through the base typed getter or setter; the same pattern repeats for every column
	''' below.
	''' </summary>
	Public Overridable Property Num_LogPerm As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_LogPerm, "Num_LogPerm"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_LogPerm, "Num_LogPerm"), value)
		End Set
	End Property

	''' <summary>
	''' Byte matches the TinyInt shape declared for this column in Parameters, so values are limited
	''' to 0 through 255.
	''' </summary>
	Public Overridable Property Atrib_LogPerm As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Atrib_LogPerm, "Atrib_LogPerm"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.Atrib_LogPerm, "Atrib_LogPerm"), value)
		End Set
	End Property

	Public Overridable Property UsrCad_LogPerm As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_LogPerm, "UsrCad_LogPerm"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_LogPerm, "UsrCad_LogPerm"), value)
		End Set
	End Property

	''' <summary>
	''' Read and written as DateTime; ValidaDadosNotNull treats one particular midnight value in the
	''' info object as missing, not as a real date.
	''' </summary>
	Public Overridable Property DataCad_LogPerm As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_LogPerm, "DataCad_LogPerm"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_LogPerm, "DataCad_LogPerm"), value)
		End Set
	End Property

	''' <summary>
	''' Int16 matches the SmallInt parameter shape, so values outside -32768 to 32767 cannot be
	''' stored through this property.
	''' </summary>
	Public Overridable Property Empresa_LogPerm As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_LogPerm, "Empresa_LogPerm"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_LogPerm, "Empresa_LogPerm"), value)
		End Set
	End Property

	Public Overridable Property Obra_LogPerm As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_LogPerm, "Obra_LogPerm"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Obra_LogPerm, "Obra_LogPerm"), value)
		End Set
	End Property

	Public Overridable Property Prog_LogPerm As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Prog_LogPerm, "Prog_LogPerm"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Prog_LogPerm, "Prog_LogPerm"), value)
		End Set
	End Property

	Public Overridable Property UsrPerm_LogPerm As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrPerm_LogPerm, "UsrPerm_LogPerm"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.UsrPerm_LogPerm, "UsrPerm_LogPerm"), value)
		End Set
	End Property

	Public Overridable Property Grupo_LogPerm As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Grupo_LogPerm, "Grupo_LogPerm"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Grupo_LogPerm, "Grupo_LogPerm"), value)
		End Set
	End Property


	''' <summary>
	''' The s_ properties expose each column as text: a NULL column reads as an empty string, and
	''' writing an empty string stores NULL instead of a value.
	''' </summary>
	Public Overridable Property s_Num_LogPerm As String
		Get
			If Me.IsColumnNull(ColumnNames.Num_LogPerm) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_LogPerm, "Num_LogPerm"))
			End If
		End Get
		Set
			' VB string equality treats Nothing as equal to an empty string, so assigning Nothing
			' also sets the column to NULL.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Num_LogPerm)
			Else
				' Non-empty text is converted by the base helper and then stored through the typed
				' property, so the typed setter's path handles the write.
				Me.Num_LogPerm = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same text round trip as s_Num_LogPerm, converting through the byte helpers; the typed setter
	''' only accepts 0 through 255.
	''' </summary>
	Public Overridable Property s_Atrib_LogPerm As String
		Get
			If Me.IsColumnNull(ColumnNames.Atrib_LogPerm) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Atrib_LogPerm, "Atrib_LogPerm"))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Atrib_LogPerm)
			Else
				Me.Atrib_LogPerm = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_LogPerm As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_LogPerm) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_LogPerm, "UsrCad_LogPerm"))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.UsrCad_LogPerm)
			Else
				Me.UsrCad_LogPerm = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text in and out goes through the base DateTime string helpers, so the accepted and produced
	''' format is whatever those helpers use.
	''' </summary>
	Public Overridable Property s_DataCad_LogPerm As String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_LogPerm) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_LogPerm, "DataCad_LogPerm"))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataCad_LogPerm)
			Else
				' A non-empty string that the helper cannot read as a date fails here rather than
				' being stored as NULL.
				Me.DataCad_LogPerm = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Empresa_LogPerm As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_LogPerm) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_LogPerm, "Empresa_LogPerm"))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_LogPerm)
			Else
				Me.Empresa_LogPerm = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_LogPerm As String
		Get
			If Me.IsColumnNull(ColumnNames.Obra_LogPerm) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_LogPerm, "Obra_LogPerm"))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Obra_LogPerm)
			Else
				Me.Obra_LogPerm = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Prog_LogPerm As String
		Get
			If Me.IsColumnNull(ColumnNames.Prog_LogPerm) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Prog_LogPerm, "Prog_LogPerm"))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Prog_LogPerm)
			Else
				Me.Prog_LogPerm = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrPerm_LogPerm As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrPerm_LogPerm) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrPerm_LogPerm, "UsrPerm_LogPerm"))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.UsrPerm_LogPerm)
			Else
				Me.UsrPerm_LogPerm = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Grupo_LogPerm As String
		Get
			If Me.IsColumnNull(ColumnNames.Grupo_LogPerm) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Grupo_LogPerm, "Grupo_LogPerm"))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Grupo_LogPerm)
			Else
				Me.Grupo_LogPerm = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


    ''' <summary>
    ''' Parameter factory for each column: name with an @ prefix, SQL type and size. These shapes
    ''' drive the column list of INSERT and UPDATE and the keys of where, aggregate and join
    ''' conditions.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Each getter calls the factory on every access rather than caching one instance. Size 0
        ''' is passed for the fixed-width types.
        ''' </summary>
        Public Shared ReadOnly Property Num_LogPerm As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_LogPerm", SqlDbType.Int, 0)
            End Get
        End Property


        Public Shared ReadOnly Property Atrib_LogPerm As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Atrib_LogPerm", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' VarChar size 8, the same width as UsrPerm_LogPerm.
        ''' </summary>
        Public Shared ReadOnly Property UsrCad_LogPerm As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_LogPerm", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_LogPerm As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_LogPerm", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_LogPerm As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_LogPerm", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_LogPerm As UAUADODB.Parameter
            Get
                ' VarChar size 5, the same width as Grupo_LogPerm.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_LogPerm", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Prog_LogPerm As UAUADODB.Parameter
            Get
                ' VarChar size 30, the widest text column in the table.
                Return UAUADODBUtil.CriaADODBAParameter("@Prog_LogPerm", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property UsrPerm_LogPerm As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrPerm_LogPerm", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Grupo_LogPerm As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Grupo_LogPerm", SqlDbType.VarChar, 5)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' ComClass wrapper so COM clients can read column names as properties; each property returns
	''' the matching constant from ColumnNames.
	''' </summary>
	<ComClass()> Public Class LogPermissaoColumnNames
    				
		Public ReadOnly Property Num_LogPerm As String
			Get
				Return ColumnNames.Num_LogPerm
			End Get
		End Property
			
		Public ReadOnly Property Atrib_LogPerm As String
			Get
				Return ColumnNames.Atrib_LogPerm
			End Get
		End Property
			
		Public ReadOnly Property UsrCad_LogPerm As String
			Get
				Return ColumnNames.UsrCad_LogPerm
			End Get
		End Property
			
		Public ReadOnly Property DataCad_LogPerm As String
			Get
				Return ColumnNames.DataCad_LogPerm
			End Get
		End Property
			
		Public ReadOnly Property Empresa_LogPerm As String
			Get
				Return ColumnNames.Empresa_LogPerm
			End Get
		End Property
			
		Public ReadOnly Property Obra_LogPerm As String
			Get
				Return ColumnNames.Obra_LogPerm
			End Get
		End Property
			
		Public ReadOnly Property Prog_LogPerm As String
			Get
				Return ColumnNames.Prog_LogPerm
			End Get
		End Property
			
		Public ReadOnly Property UsrPerm_LogPerm As String
			Get
				Return ColumnNames.UsrPerm_LogPerm
			End Get
		End Property
			
		Public ReadOnly Property Grupo_LogPerm As String
			Get
				Return ColumnNames.Grupo_LogPerm
			End Get
		End Property
					
	End Class

	''' <summary>
	''' The constant values equal the property names, the SQL column names and the parameter names
	''' without @, so any of them can serve as the key passed to IsColumnNull and SetColumnNull.
	''' </summary>
	<ComVisible(False)>	
	Public Class ColumnNames
		
		Public Const Num_LogPerm As String = "Num_LogPerm"
		Public Const Atrib_LogPerm As String = "Atrib_LogPerm"
		Public Const UsrCad_LogPerm As String = "UsrCad_LogPerm"
		Public Const DataCad_LogPerm As String = "DataCad_LogPerm"
		Public Const Empresa_LogPerm As String = "Empresa_LogPerm"
		Public Const Obra_LogPerm As String = "Obra_LogPerm"
		Public Const Prog_LogPerm As String = "Prog_LogPerm"
		Public Const UsrPerm_LogPerm As String = "UsrPerm_LogPerm"
		Public Const Grupo_LogPerm As String = "Grupo_LogPerm"
	
	End Class
#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' One Field slot per column, handed with the column name to GetField by every typed accessor
    ''' above.
    ''' </summary>
    Private Class MyFields
        Public Property Num_LogPerm As UAUADODB.Field
        Public Property Atrib_LogPerm As UAUADODB.Field
        Public Property UsrCad_LogPerm As UAUADODB.Field
        Public Property DataCad_LogPerm As UAUADODB.Field
        Public Property Empresa_LogPerm As UAUADODB.Field
        Public Property Obra_LogPerm As UAUADODB.Field
        Public Property Prog_LogPerm As UAUADODB.Field
        Public Property UsrPerm_LogPerm As UAUADODB.Field
        Public Property Grupo_LogPerm As UAUADODB.Field
    End Class
    ''' <summary>
    ''' Created with the entity, so every slot starts as Nothing until the accessors pass it to
    ''' GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Where-clause builder bound to one entity. Reading a column property the first time creates
    ''' an Equal condition on that column and registers it with the entity's Query; later reads
    ''' return the same cached condition.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause. Unlike the cached column properties, each read of a
        ''' TearOff property registers another condition, so a second condition on the same column
        ''' has to be taken from here.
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
        ''' First read registers a condition through TearOff and caches it; later reads return that
        ''' object, so changing its value or operand changes the registered condition.
        ''' </summary>
        Public ReadOnly Property Num_LogPerm() As WhereParameter
            Get
                If _Num_LogPerm_W Is Nothing Then
                    _Num_LogPerm_W = TearOff.Num_LogPerm
                End If
                Return _Num_LogPerm_W
            End Get
        End Property

        Public ReadOnly Property Atrib_LogPerm() As WhereParameter
            Get
                If _Atrib_LogPerm_W Is Nothing Then
                    _Atrib_LogPerm_W = TearOff.Atrib_LogPerm
                End If
                Return _Atrib_LogPerm_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_LogPerm() As WhereParameter
            Get
                If _UsrCad_LogPerm_W Is Nothing Then
                    _UsrCad_LogPerm_W = TearOff.UsrCad_LogPerm
                End If
                Return _UsrCad_LogPerm_W
            End Get
        End Property

        Public ReadOnly Property DataCad_LogPerm() As WhereParameter
            Get
                If _DataCad_LogPerm_W Is Nothing Then
                    _DataCad_LogPerm_W = TearOff.DataCad_LogPerm
                End If
                Return _DataCad_LogPerm_W
            End Get
        End Property

        Public ReadOnly Property Empresa_LogPerm() As WhereParameter
            Get
                If _Empresa_LogPerm_W Is Nothing Then
                    _Empresa_LogPerm_W = TearOff.Empresa_LogPerm
                End If
                Return _Empresa_LogPerm_W
            End Get
        End Property

        Public ReadOnly Property Obra_LogPerm() As WhereParameter
            Get
                If _Obra_LogPerm_W Is Nothing Then
                    _Obra_LogPerm_W = TearOff.Obra_LogPerm
                End If
                Return _Obra_LogPerm_W
            End Get
        End Property

        Public ReadOnly Property Prog_LogPerm() As WhereParameter
            Get
                If _Prog_LogPerm_W Is Nothing Then
                    _Prog_LogPerm_W = TearOff.Prog_LogPerm
                End If
                Return _Prog_LogPerm_W
            End Get
        End Property

        Public ReadOnly Property UsrPerm_LogPerm() As WhereParameter
            Get
                If _UsrPerm_LogPerm_W Is Nothing Then
                    _UsrPerm_LogPerm_W = TearOff.UsrPerm_LogPerm
                End If
                Return _UsrPerm_LogPerm_W
            End Get
        End Property

        Public ReadOnly Property Grupo_LogPerm() As WhereParameter
            Get
                If _Grupo_LogPerm_W Is Nothing Then
                    _Grupo_LogPerm_W = TearOff.Grupo_LogPerm
                End If
                Return _Grupo_LogPerm_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached condition for every column and flushes all where parameters from the
        ''' Query, so the next property read registers a fresh condition.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_LogPerm_W = Nothing
            _Atrib_LogPerm_W = Nothing
            _UsrCad_LogPerm_W = Nothing
            _DataCad_LogPerm_W = Nothing
            _Empresa_LogPerm_W = Nothing
            _Obra_LogPerm_W = Nothing
            _Prog_LogPerm_W = Nothing
            _UsrPerm_LogPerm_W = Nothing
            _Grupo_LogPerm_W = Nothing
            ' Without the flush the Query would keep the old conditions even though the cache no
            ' longer points at them.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Creates and registers a brand-new WhereParameter on every property read, using the
        ''' column name, the column's parameter shape and the Equal operand, all scoped to the
        ''' entity's QuerySource.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' The same three steps repeat for each column below: build, register with the Query,
            ''' return for the caller to set a value or change the operand.
            ''' </summary>
            Public ReadOnly Property Num_LogPerm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_LogPerm, Parameters.Num_LogPerm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Atrib_LogPerm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Atrib_LogPerm, Parameters.Atrib_LogPerm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_LogPerm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_LogPerm, Parameters.UsrCad_LogPerm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_LogPerm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_LogPerm, Parameters.DataCad_LogPerm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_LogPerm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_LogPerm, Parameters.Empresa_LogPerm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_LogPerm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_LogPerm, Parameters.Obra_LogPerm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prog_LogPerm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Prog_LogPerm, Parameters.Prog_LogPerm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrPerm_LogPerm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrPerm_LogPerm, Parameters.UsrPerm_LogPerm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Grupo_LogPerm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Grupo_LogPerm, Parameters.Grupo_LogPerm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Reached directly from TearOffWhereParameter because that class is nested inside
        ''' WhereClause.
        ''' </summary>
        Private _entity As BusinessEntity

        Private _Num_LogPerm_W As WhereParameter = Nothing
        Private _Atrib_LogPerm_W As WhereParameter = Nothing
        Private _UsrCad_LogPerm_W As WhereParameter = Nothing
        Private _DataCad_LogPerm_W As WhereParameter = Nothing
        Private _Empresa_LogPerm_W As WhereParameter = Nothing
        Private _Obra_LogPerm_W As WhereParameter = Nothing
        Private _Prog_LogPerm_W As WhereParameter = Nothing
        Private _UsrPerm_LogPerm_W As WhereParameter = Nothing
        Private _Grupo_LogPerm_W As WhereParameter = Nothing

    End Class

    ''' <summary>
    ''' Created on first access and kept, so every caller of Where shares one set of cached
    ''' conditions until WhereClauseReset runs.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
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
    ''' Mirrors WhereClause for aggregate columns: the first read of a column property creates an
    ''' AggregateParameter, adds it to the Query's aggregate list and caches it.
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

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Cached after the first read; call AggregateClauseReset to drop it and register a new
        ''' one.
        ''' </summary>
        Public ReadOnly Property Num_LogPerm() As AggregateParameter
            Get
                If _Num_LogPerm_W Is Nothing Then
                    _Num_LogPerm_W = TearOff.Num_LogPerm
                End If
                Return _Num_LogPerm_W
            End Get
        End Property

        Public ReadOnly Property Atrib_LogPerm() As AggregateParameter
            Get
                If _Atrib_LogPerm_W Is Nothing Then
                    _Atrib_LogPerm_W = TearOff.Atrib_LogPerm
                End If
                Return _Atrib_LogPerm_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_LogPerm() As AggregateParameter
            Get
                If _UsrCad_LogPerm_W Is Nothing Then
                    _UsrCad_LogPerm_W = TearOff.UsrCad_LogPerm
                End If
                Return _UsrCad_LogPerm_W
            End Get
        End Property

        Public ReadOnly Property DataCad_LogPerm() As AggregateParameter
            Get
                If _DataCad_LogPerm_W Is Nothing Then
                    _DataCad_LogPerm_W = TearOff.DataCad_LogPerm
                End If
                Return _DataCad_LogPerm_W
            End Get
        End Property

        Public ReadOnly Property Empresa_LogPerm() As AggregateParameter
            Get
                If _Empresa_LogPerm_W Is Nothing Then
                    _Empresa_LogPerm_W = TearOff.Empresa_LogPerm
                End If
                Return _Empresa_LogPerm_W
            End Get
        End Property

        Public ReadOnly Property Obra_LogPerm() As AggregateParameter
            Get
                If _Obra_LogPerm_W Is Nothing Then
                    _Obra_LogPerm_W = TearOff.Obra_LogPerm
                End If
                Return _Obra_LogPerm_W
            End Get
        End Property

        Public ReadOnly Property Prog_LogPerm() As AggregateParameter
            Get
                If _Prog_LogPerm_W Is Nothing Then
                    _Prog_LogPerm_W = TearOff.Prog_LogPerm
                End If
                Return _Prog_LogPerm_W
            End Get
        End Property

        Public ReadOnly Property UsrPerm_LogPerm() As AggregateParameter
            Get
                If _UsrPerm_LogPerm_W Is Nothing Then
                    _UsrPerm_LogPerm_W = TearOff.UsrPerm_LogPerm
                End If
                Return _UsrPerm_LogPerm_W
            End Get
        End Property

        Public ReadOnly Property Grupo_LogPerm() As AggregateParameter
            Get
                If _Grupo_LogPerm_W Is Nothing Then
                    _Grupo_LogPerm_W = TearOff.Grupo_LogPerm
                End If
                Return _Grupo_LogPerm_W
            End Get
        End Property

        ''' <summary>
        ''' Empties every cached aggregate and flushes the Query's aggregate list, keeping the two
        ''' in step for the next query.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_LogPerm_W = Nothing
            _Atrib_LogPerm_W = Nothing
            _UsrCad_LogPerm_W = Nothing
            _DataCad_LogPerm_W = Nothing
            _Empresa_LogPerm_W = Nothing
            _Obra_LogPerm_W = Nothing
            _Prog_LogPerm_W = Nothing
            _UsrPerm_LogPerm_W = Nothing
            _Grupo_LogPerm_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Each property read builds a new AggregateParameter from the column name and its
        ''' parameter shape and appends it to the Query's aggregate list.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

        
            ''' <summary>
            ''' The aggregate is added without a QuerySource, unlike the where conditions, which
            ''' pass the table name.
            ''' </summary>
            Public ReadOnly Property Num_LogPerm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_LogPerm, Parameters.Num_LogPerm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Atrib_LogPerm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Atrib_LogPerm, Parameters.Atrib_LogPerm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_LogPerm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_LogPerm, Parameters.UsrCad_LogPerm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_LogPerm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_LogPerm, Parameters.DataCad_LogPerm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_LogPerm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_LogPerm, Parameters.Empresa_LogPerm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_LogPerm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_LogPerm, Parameters.Obra_LogPerm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prog_LogPerm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prog_LogPerm, Parameters.Prog_LogPerm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrPerm_LogPerm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrPerm_LogPerm, Parameters.UsrPerm_LogPerm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Grupo_LogPerm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Grupo_LogPerm, Parameters.Grupo_LogPerm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        Private _entity As BusinessEntity

        Private _Num_LogPerm_W As AggregateParameter = Nothing
        Private _Atrib_LogPerm_W As AggregateParameter = Nothing
        Private _UsrCad_LogPerm_W As AggregateParameter = Nothing
        Private _DataCad_LogPerm_W As AggregateParameter = Nothing
        Private _Empresa_LogPerm_W As AggregateParameter = Nothing
        Private _Obra_LogPerm_W As AggregateParameter = Nothing
        Private _Prog_LogPerm_W As AggregateParameter = Nothing
        Private _UsrPerm_LogPerm_W As AggregateParameter = Nothing
        Private _Grupo_LogPerm_W As AggregateParameter = Nothing

    End Class

    ''' <summary>
    ''' Created once and shared, so aggregates chosen through different references to this property
    ''' add to the same Query.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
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
    ''' Builds a positional INSERT: for each parameter from CreateParameters it adds the bracketed
    ''' column name and one ? placeholder.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim sbColunas As Text.StringBuilder = New Text.StringBuilder()
        Dim sbParams As Text.StringBuilder = New Text.StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The append order in CreateParameters is the order of the columns and placeholders, so
        ' values bind by position in that order.
        CreateParameters(cmd)
        ' Each column name is the parameter name with @ removed, for example @Obra_LogPerm becomes
        ' [Obra_LogPerm].
        For Each parameter As UAUADODB.Parameter In cmd.Parameters
            sbColunas.Append("[")
            sbColunas.Append(parameter.Name.Replace("@", ""))
            sbColunas.Append("],")

            ' One placeholder per parameter keeps the VALUES count equal to the column count.
            sbParams.Append("?,")

        Next
        ' ToString with length minus one drops the trailing comma; with the nine parameters the
        ' text is [Num_LogPerm],...,[Grupo_LogPerm] and ?,?,?,?,?,?,?,?,? in the same order.
        ' Num_LogPerm is in the column list, so the key value is supplied by the insert itself.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbColunas.ToString(0, sbColunas.Length - 1), sbParams.ToString(0, sbParams.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Appends all nine column parameters, then takes the UPDATE text from the base class built
    ''' from that same parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Builds a DELETE that binds only the key parameter and matches rows with the base primary-key
    ''' condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim colWhere As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Only @Num_LogPerm is appended because the delete needs nothing but the key value.
        cmd.Parameters.Append(_LogPermissao.Parameters.Num_LogPerm)
        ' The declaration prefix is generated from the command's parameters, so the key parameter
        ' must already be appended when this runs.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        With cmd
            ' Appended after the declaration prefix, so the final text is declarations followed by
            ' DELETE FROM [LogPermissao] WHERE and the key condition.
            .CommandText &= "DELETE FROM [" + Me.QuerySource + "]" + " WHERE " + MyBase.GetWherePrimaryKey()
        End With

        Return cmd

    End Function

    ''' <summary>
    ''' Fixes the parameter order shared by insert and update; adding or reordering a column here
    ''' changes both statements and the positional binding of the insert.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_LogPermissao.Parameters.Num_LogPerm)
        cmd.Parameters.Append(_LogPermissao.Parameters.Atrib_LogPerm)
        cmd.Parameters.Append(_LogPermissao.Parameters.UsrCad_LogPerm)
        cmd.Parameters.Append(_LogPermissao.Parameters.DataCad_LogPerm)
        cmd.Parameters.Append(_LogPermissao.Parameters.Empresa_LogPerm)
        cmd.Parameters.Append(_LogPermissao.Parameters.Obra_LogPerm)
        cmd.Parameters.Append(_LogPermissao.Parameters.Prog_LogPerm)
        cmd.Parameters.Append(_LogPermissao.Parameters.UsrPerm_LogPerm)
        cmd.Parameters.Append(_LogPermissao.Parameters.Grupo_LogPerm)

    End Sub

    ''' <summary>
    ''' Num_LogPerm is the only key column listed, matching the single parameter bound by
    ''' LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Dim keys As List(Of String) = new List(Of String)()

        keys.Add("Num_LogPerm")

        Return keys.ToArray()

    End Function

#Region "Dynamic Query Language "


    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward; it returns
    ''' nothing and only changes the current row.
    ''' </summary>
    Public Sub Item(Index As Integer)

        Dim row As Integer
        Dim lastRowIndex As Integer

        ' Any index at or beyond the row count moves one step for each loaded row after the first,
        ' which leaves the cursor on the last row.
        If Index >= Me.RowCount Then

            Me.Rewind()

            lastRowIndex = Me.RowCount - 2

            For row = 0 To lastRowIndex
                Me.MoveNext()
            Next

            Return

        ElseIf Index <= 0 Then

            ' Zero and negative indexes both land on the first row.
            Me.Rewind()

            Return

        End If

        Me.Rewind()

        ' Example: Index 3 gives lastRowIndex 2, so the loop runs for 0, 1 and 2, three MoveNext
        ' calls from the first row, ending on row 3.
        lastRowIndex = Index - 1

        For row = 0 To lastRowIndex
            Me.MoveNext()
        Next

    End Sub

    ''' <summary>
    ''' Created once and handed to the Query on that first access, so joins added later through this
    ''' proxy are the ones the Query uses.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get

            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                ' Runs only when the proxy is created, so the Query is given the proxy once rather
                ' than on every read.
                Me.Query.SetJoins(_joins)
            End If

            Return _joins

        End Get
    End Property
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Wraps one JoinParameter and exposes its join conditions per column; JoinsProxy builds a new
    ''' wrapper on each lookup, so conditions are found again through the JoinParameter's dictionary
    ''' rather than through this wrapper's cache.
    ''' </summary>
    <ComVisible(False)>
	Public class JoinClause
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
		
		''' <summary>
		''' Created once per wrapper around the same JoinParameter the wrapper holds.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds a column from the joined table to the result set of the joined query.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the conditions on the shared JoinParameter and the wrapper's cached conditions
		''' together, so the next column property creates and registers a new condition.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_LogPerm_J = Nothing
			Me._Atrib_LogPerm_J = Nothing
			Me._UsrCad_LogPerm_J = Nothing
			Me._DataCad_LogPerm_J = Nothing
			Me._Empresa_LogPerm_J = Nothing
			Me._Obra_LogPerm_J = Nothing
			Me._Prog_LogPerm_J = Nothing
			Me._UsrPerm_LogPerm_J = Nothing
			Me._Grupo_LogPerm_J = Nothing
		End Sub

		''' <summary>
		''' Finds or adds a join condition keyed by column text. The operand only applies when a new
		''' condition is created; an existing one is returned unchanged.
		''' </summary>
		Public Function AddJoinCondition( ByVal FromJoinClause as JoinClause,  ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition
			Dim column As String
			Dim condition As JoinCondition
			
			' With no source clause the key is the bare column name, for example Num_LogPerm from
			' @Num_LogPerm.
			if FromJoinClause Is Nothing then
				column =  ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause the key is qualified by that clause's alias, for example
				' alias P and @Num_LogPerm give [P].[Num_LogPerm].
				column =  "[" & FromJoinClause._joinparameter.JoinedAlias & "]" + "." + "[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If


			' Lookup by key keeps one condition per column text, so repeated calls with the same
			' column and alias share a condition.
			If _joinparameter.JoinConditions.ContainsKey(column) Then
				condition = _joinparameter.JoinConditions(column)
			Else
				condition = new JoinCondition(column, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condition)
			End If

			Return condition
		End Function

		''' <summary>
		''' Cached on this wrapper after the first read; the TearOff also reuses any condition
		''' already stored under the column name.
		''' </summary>
		Public ReadOnly Property [Num_LogPerm] As JoinCondition
			Get
				If _Num_LogPerm_J Is Nothing Then
					_Num_LogPerm_J = TearOff.Num_LogPerm
				End If
				Return _Num_LogPerm_J
			End Get
		End Property
	
		Public ReadOnly Property [Atrib_LogPerm] As JoinCondition
			Get
				If _Atrib_LogPerm_J Is Nothing Then
					_Atrib_LogPerm_J = TearOff.Atrib_LogPerm
				End If
				Return _Atrib_LogPerm_J
			End Get
		End Property
	
		Public ReadOnly Property [UsrCad_LogPerm] As JoinCondition
			Get
				If _UsrCad_LogPerm_J Is Nothing Then
					_UsrCad_LogPerm_J = TearOff.UsrCad_LogPerm
				End If
				Return _UsrCad_LogPerm_J
			End Get
		End Property
	
		Public ReadOnly Property [DataCad_LogPerm] As JoinCondition
			Get
				If _DataCad_LogPerm_J Is Nothing Then
					_DataCad_LogPerm_J = TearOff.DataCad_LogPerm
				End If
				Return _DataCad_LogPerm_J
			End Get
		End Property
	
		Public ReadOnly Property [Empresa_LogPerm] As JoinCondition
			Get
				If _Empresa_LogPerm_J Is Nothing Then
					_Empresa_LogPerm_J = TearOff.Empresa_LogPerm
				End If
				Return _Empresa_LogPerm_J
			End Get
		End Property
	
		Public ReadOnly Property [Obra_LogPerm] As JoinCondition
			Get
				If _Obra_LogPerm_J Is Nothing Then
					_Obra_LogPerm_J = TearOff.Obra_LogPerm
				End If
				Return _Obra_LogPerm_J
			End Get
		End Property
	
		Public ReadOnly Property [Prog_LogPerm] As JoinCondition
			Get
				If _Prog_LogPerm_J Is Nothing Then
					_Prog_LogPerm_J = TearOff.Prog_LogPerm
				End If
				Return _Prog_LogPerm_J
			End Get
		End Property
	
		Public ReadOnly Property [UsrPerm_LogPerm] As JoinCondition
			Get
				If _UsrPerm_LogPerm_J Is Nothing Then
					_UsrPerm_LogPerm_J = TearOff.UsrPerm_LogPerm
				End If
				Return _UsrPerm_LogPerm_J
			End Get
		End Property
	
		Public ReadOnly Property [Grupo_LogPerm] As JoinCondition
			Get
				If _Grupo_LogPerm_J Is Nothing Then
					_Grupo_LogPerm_J = TearOff.Grupo_LogPerm
				End If
				Return _Grupo_LogPerm_J
			End Get
		End Property
	
	
		''' <summary>
		''' Per-wrapper caches of the join conditions, reset to Nothing by ClearJoinConditions.
		''' </summary>
		Private _Num_LogPerm_J As JoinCondition = Nothing
		Private _Atrib_LogPerm_J As JoinCondition = Nothing
		Private _UsrCad_LogPerm_J As JoinCondition = Nothing
		Private _DataCad_LogPerm_J As JoinCondition = Nothing
		Private _Empresa_LogPerm_J As JoinCondition = Nothing
		Private _Obra_LogPerm_J As JoinCondition = Nothing
		Private _Prog_LogPerm_J As JoinCondition = Nothing
		Private _UsrPerm_LogPerm_J As JoinCondition = Nothing
		Private _Grupo_LogPerm_J As JoinCondition = Nothing
			
	
		''' <summary>
		''' Per-column accessors that reuse the condition stored under the plain column name or
		''' create and register one with the Equal operand.
		''' </summary>
		<ComVisible(False)>
		public class TearOffJoinParameter
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property [Num_LogPerm] As JoinCondition
				Get
					Dim condition As JoinCondition
		
					' Keyed by the unqualified name, so a condition added through AddJoinCondition
					' with an alias uses a different key and is not found here.
					If _clause.JoinConditions.ContainsKey(ColumnNames.[Num_LogPerm]) Then
						condition = _clause.JoinConditions(ColumnNames.[Num_LogPerm])
					Else
						' The last argument is the same literal that the constructor assigns to
						' QuerySource.
						condition = new JoinCondition(ColumnNames.[Num_LogPerm], Parameters.[Num_LogPerm], "", WhereParameter.Operand.Equal, False, Nothing, "LogPermissao")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
					
				End Get
			End Property

			Public ReadOnly Property [Atrib_LogPerm] As JoinCondition
				Get
					Dim condition As JoinCondition
		
					If _clause.JoinConditions.ContainsKey(ColumnNames.[Atrib_LogPerm]) Then
						condition = _clause.JoinConditions(ColumnNames.[Atrib_LogPerm])
					Else
						condition = new JoinCondition(ColumnNames.[Atrib_LogPerm], Parameters.[Atrib_LogPerm], "", WhereParameter.Operand.Equal, False, Nothing, "LogPermissao")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
					
				End Get
			End Property

			Public ReadOnly Property [UsrCad_LogPerm] As JoinCondition
				Get
					Dim condition As JoinCondition
		
					If _clause.JoinConditions.ContainsKey(ColumnNames.[UsrCad_LogPerm]) Then
						condition = _clause.JoinConditions(ColumnNames.[UsrCad_LogPerm])
					Else
						condition = new JoinCondition(ColumnNames.[UsrCad_LogPerm], Parameters.[UsrCad_LogPerm], "", WhereParameter.Operand.Equal, False, Nothing, "LogPermissao")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
					
				End Get
			End Property

			Public ReadOnly Property [DataCad_LogPerm] As JoinCondition
				Get
					Dim condition As JoinCondition
		
					If _clause.JoinConditions.ContainsKey(ColumnNames.[DataCad_LogPerm]) Then
						condition = _clause.JoinConditions(ColumnNames.[DataCad_LogPerm])
					Else
						condition = new JoinCondition(ColumnNames.[DataCad_LogPerm], Parameters.[DataCad_LogPerm], "", WhereParameter.Operand.Equal, False, Nothing, "LogPermissao")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
					
				End Get
			End Property

			Public ReadOnly Property [Empresa_LogPerm] As JoinCondition
				Get
					Dim condition As JoinCondition
		
					If _clause.JoinConditions.ContainsKey(ColumnNames.[Empresa_LogPerm]) Then
						condition = _clause.JoinConditions(ColumnNames.[Empresa_LogPerm])
					Else
						condition = new JoinCondition(ColumnNames.[Empresa_LogPerm], Parameters.[Empresa_LogPerm], "", WhereParameter.Operand.Equal, False, Nothing, "LogPermissao")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
					
				End Get
			End Property

			Public ReadOnly Property [Obra_LogPerm] As JoinCondition
				Get
					Dim condition As JoinCondition
		
					If _clause.JoinConditions.ContainsKey(ColumnNames.[Obra_LogPerm]) Then
						condition = _clause.JoinConditions(ColumnNames.[Obra_LogPerm])
					Else
						condition = new JoinCondition(ColumnNames.[Obra_LogPerm], Parameters.[Obra_LogPerm], "", WhereParameter.Operand.Equal, False, Nothing, "LogPermissao")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
					
				End Get
			End Property

			Public ReadOnly Property [Prog_LogPerm] As JoinCondition
				Get
					Dim condition As JoinCondition
		
					If _clause.JoinConditions.ContainsKey(ColumnNames.[Prog_LogPerm]) Then
						condition = _clause.JoinConditions(ColumnNames.[Prog_LogPerm])
					Else
						condition = new JoinCondition(ColumnNames.[Prog_LogPerm], Parameters.[Prog_LogPerm], "", WhereParameter.Operand.Equal, False, Nothing, "LogPermissao")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
					
				End Get
			End Property

			Public ReadOnly Property [UsrPerm_LogPerm] As JoinCondition
				Get
					Dim condition As JoinCondition
		
					If _clause.JoinConditions.ContainsKey(ColumnNames.[UsrPerm_LogPerm]) Then
						condition = _clause.JoinConditions(ColumnNames.[UsrPerm_LogPerm])
					Else
						condition = new JoinCondition(ColumnNames.[UsrPerm_LogPerm], Parameters.[UsrPerm_LogPerm], "", WhereParameter.Operand.Equal, False, Nothing, "LogPermissao")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
					
				End Get
			End Property

			Public ReadOnly Property [Grupo_LogPerm] As JoinCondition
				Get
					Dim condition As JoinCondition
		
					If _clause.JoinConditions.ContainsKey(ColumnNames.[Grupo_LogPerm]) Then
						condition = _clause.JoinConditions(ColumnNames.[Grupo_LogPerm])
					Else
						condition = new JoinCondition(ColumnNames.[Grupo_LogPerm], Parameters.[Grupo_LogPerm], "", WhereParameter.Operand.Equal, False, Nothing, "LogPermissao")
						_clause.AddJoinCondition(condition)
					End If

					Return condition
					
				End Get
			End Property


			Private _clause as JoinParameter
		End Class

	
	End Class

	''' <summary>
	''' Collection of joins for this entity; the indexer wraps a stored JoinParameter in a
	''' JoinClause.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Public Sub New()
	   
		End Sub

		''' <summary>
		''' Returns Nothing for an unknown alias, so callers must check before using the result; a
		''' known alias gets a new JoinClause on every read.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return new JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class



#End Region	


#Region "Valida Dados"
    ''' <summary>
    ''' Entry point for validation before AddNew, Insert and Alter; only the not-null check runs,
    ''' and any exception it raises propagates to the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(objLogPermissaoInfo as LogPermissaoInfo)
        Try
            ValidaDadosNotNull(objLogPermissaoInfo)
        Catch ex as Exception
            Throw
        End Try

    End Sub
    Private Sub ValidaDELETE(Num_LogPerm as Int32)

    End Sub

    ''' <summary>
    ''' Gathers every missing required field into one comma-separated list and throws once, instead
    ''' of stopping at the first failure.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objLogPermissaoInfo As LogPermissaoInfo)
        Dim strCampo As String = ""
        Try
           ' UsrCad_LogPerm and Prog_LogPerm are required text and are checked only for Nothing,
           ' so an empty string passes.
           If objLogPermissaoInfo.UsrCad_LogPerm Is Nothing Then strCampo = strCampo + "UsrCad_LogPerm,"
           ' The date counts as missing when it equals the value CDate yields for the
           ' midnight-only literal, not when it is NULL.
           If objLogPermissaoInfo.DataCad_LogPerm = CDate("#12:00:00 AM#") Then strCampo = strCampo + "DataCad_LogPerm,"
           If objLogPermissaoInfo.Prog_LogPerm Is Nothing Then strCampo = strCampo + "Prog_LogPerm,"

            ' Example: missing UsrCad_LogPerm and Prog_LogPerm give "UsrCad_LogPerm,Prog_LogPerm,"
            ' with its trailing comma, passed as the second argument of the exception.
            If strCampo <> "" Then
				Throw New ExceptionValoresInvalidos("", strCampo)   
			End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Funções de Manipulação de Dados"

    ''' <summary>
    ''' Validates the info, then positions on or creates the row for its key in the loaded recordset
    ''' and copies every field into it; nothing reaches the database here.
    ''' </summary>
    Public Overloads Sub AddNew(objLogPermissaoInfo As LogPermissaoInfo)
        Try
            ValidaDados(objLogPermissaoInfo)

            ' With rows loaded the key is searched first, so an info whose key is already present
            ' overwrites that row rather than adding a duplicate.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objLogPermissaoInfo)
                ' EOF after the search means no row matched, so a new row is added; otherwise the
                ' found row stays current and receives the values below.
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Key, Atrib, UsrCad, DataCad and Prog are copied as they are, while the four nullable
            ' columns go through the null checks below.
            Me.Num_LogPerm = objLogPermissaoInfo.Num_LogPerm
            Me.Atrib_LogPerm = objLogPermissaoInfo.Atrib_LogPerm
            Me.UsrCad_LogPerm = objLogPermissaoInfo.UsrCad_LogPerm
            Me.DataCad_LogPerm = objLogPermissaoInfo.DataCad_LogPerm
            ' A NULL in the info is copied as NULL; reading the typed property instead would give
            ' its default value.
            If objLogPermissaoInfo.IsColumnNull(objLogPermissaoInfo.ColumnNames().Empresa_LogPerm) Then
                MyBase.SetColumnNull(objLogPermissaoInfo.ColumnNames().Empresa_LogPerm)
            Else
                Me.Empresa_LogPerm = objLogPermissaoInfo.Empresa_LogPerm
            End If
            If objLogPermissaoInfo.IsColumnNull(objLogPermissaoInfo.ColumnNames().Obra_LogPerm) Then
                MyBase.SetColumnNull(objLogPermissaoInfo.ColumnNames().Obra_LogPerm)
            Else
                Me.Obra_LogPerm = objLogPermissaoInfo.Obra_LogPerm
            End If
            Me.Prog_LogPerm = objLogPermissaoInfo.Prog_LogPerm
            If objLogPermissaoInfo.IsColumnNull(objLogPermissaoInfo.ColumnNames().UsrPerm_LogPerm) Then
                MyBase.SetColumnNull(objLogPermissaoInfo.ColumnNames().UsrPerm_LogPerm)
            Else
                Me.UsrPerm_LogPerm = objLogPermissaoInfo.UsrPerm_LogPerm
            End If
            If objLogPermissaoInfo.IsColumnNull(objLogPermissaoInfo.ColumnNames().Grupo_LogPerm) Then
                MyBase.SetColumnNull(objLogPermissaoInfo.ColumnNames().Grupo_LogPerm)
            Else
                Me.Grupo_LogPerm = objLogPermissaoInfo.Grupo_LogPerm
            End If

        Catch ex as Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates first, so an info missing required fields throws before the base insert runs.
    ''' </summary>
    Public Sub Insert(objLogPermissaoInfo As LogPermissaoInfo)
        Try
            ValidaDados(objLogPermissaoInfo)

            MyBase.Insert(objLogPermissaoInfo)

        Catch ex as Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same validation as Insert, then the base class performs the update.
    ''' </summary>
    Public Sub Alter(objLogPermissaoInfo As LogPermissaoInfo)
        Try
            ValidaDados(objLogPermissaoInfo)

            MyBase.Alter(objLogPermissaoInfo)

        Catch ex as Exception
            Throw
        End Try

    End Sub

   ''' <summary>
   ''' Builds an info that carries only the key and forwards to the info overload, so both overloads
   ''' take the same path.
   ''' </summary>
   Public Sub Delete( Num_LogPerm as Int32)
       Try

           ValidaDELETE( Num_LogPerm )
           Dim objLogPermissaoInfoLocal As new LogPermissaoInfo()
           objLogPermissaoInfoLocal.Num_LogPerm = Num_LogPerm
           Delete(objLogPermissaoInfoLocal)

       Catch ex as Exception
           Throw
       End Try
   End Sub

   ''' <summary>
   ''' Deletes the row through the base class and, when a recordset is loaded, also removes the
   ''' matching row from it so the in-memory rows agree with the table.
   ''' </summary>
   Public Sub Delete(objLogPermissaoInfo As LogPermissaoInfo)
    Dim LogPermissao_Aux As LogPermissao = New LogPermissao()
    Try

        ValidaDELETE( objLogPermissaoInfo.Num_LogPerm )
        ' The base delete runs first; if it throws, the loaded recordset is left untouched.
        MyBase.Delete(objLogPermissaoInfo)

        ' With no rows loaded there is nothing local to remove.
        If MyBase.RowCount <> 0 Then
            ' Saves the cursor position and filter so that the key search below, which moves the
            ' cursor, can be undone afterwards.
            MyBase.ArmazenarPosicaoEFiltro()

            Dim objLogPermissaoInfoAux as LogPermissaoInfo = new LogPermissaoInfo()
            objLogPermissaoInfoAux.Num_LogPerm = objLogPermissaoInfo.Num_LogPerm
            ' Searches using only the key, copied into a fresh info object.
            MyBase.FindByPrimaryKey(objLogPermissaoInfoAux)

            ' The local row is removed only if found; a key already deleted or never loaded is
            ' skipped quietly.
            If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
            End If

            ' Restores the saved position and filter, whether or not a row was removed.
            MyBase.RestaurarPosicaoFiltro()

        End If

    Catch ex as Exception
    	Throw
    End Try

   End Sub

#End Region

#Region "Preenche Info Com Dados"
    ''' <summary>
    ''' Copies the current row into a new info object; a non-null column is copied, and a NULL
    ''' column leaves the info field untouched.
    ''' </summary>
    Public Function GetInfoData() As LogPermissaoInfo
        Dim objLogPermissaoInfo As LogPermissaoInfo = New LogPermissaoInfo()

        ' The test fails when the recordset is at BOF or EOF, meaning it has no current row. In
        ' that case a new info object is returned with every field at its default value.
        If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then

        objLogPermissaoInfo.Num_LogPerm = Me.Num_LogPerm
        objLogPermissaoInfo.Atrib_LogPerm = Me.Atrib_LogPerm
        objLogPermissaoInfo.UsrCad_LogPerm = Me.UsrCad_LogPerm
        objLogPermissaoInfo.DataCad_LogPerm = Me.DataCad_LogPerm
        ' NULL columns are skipped here, so the info keeps its own default for them rather than a
        ' converted NULL.
        If Not MyBase.IsColumnNull("Empresa_LogPerm") Then
            objLogPermissaoInfo.Empresa_LogPerm = Me.Empresa_LogPerm
            End If
        If Not MyBase.IsColumnNull("Obra_LogPerm") Then
            objLogPermissaoInfo.Obra_LogPerm = Me.Obra_LogPerm
            End If
        objLogPermissaoInfo.Prog_LogPerm = Me.Prog_LogPerm
        If Not MyBase.IsColumnNull("UsrPerm_LogPerm") Then
            objLogPermissaoInfo.UsrPerm_LogPerm = Me.UsrPerm_LogPerm
            End If
        If Not MyBase.IsColumnNull("Grupo_LogPerm") Then
            objLogPermissaoInfo.Grupo_LogPerm = Me.Grupo_LogPerm
            End If
        End If

        Return objLogPermissaoInfo

    End Function

#End Region

End Class
