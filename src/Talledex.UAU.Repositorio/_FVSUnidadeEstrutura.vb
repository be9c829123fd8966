' Maps the rows of the table named by QuerySource, "FVSUnidadeEstrutura", onto typed properties,
' and builds the SQL commands that the SqlClientEntity base runs to load, insert, update and
' delete them. Loading goes through LoadAll or LoadByPrimaryKey, which hand SQL text and a
' parameter list to LoadFromSql. Writing goes through GetInsertCommand, GetUpdateCommand and
' GetDeleteCommand, which share the factories in Parameters and the column order fixed by
' CreateParameters. The Info-based AddNew, Insert, Alter and Delete first validate a
' FVSUnidadeEstruturaInfo and then defer to the base class; Delete also removes the matching
' loaded row. Where, Aggregate and Joins expose per-column builders that register conditions on
' the entity's shared Query object, and their reset methods clear both the cached builders and
' that object's lists.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports System.Text

''''<summary>
''''  The _FVSUnidadeEstrutura object represents the FVSUnidadeEstrutura table.
''''</summary>

Public MustInherit Class _FVSUnidadeEstrutura
	Inherits SqlClientEntity

		''' <summary>
		''' Holds one UAUADODB.Field slot per column. Every typed property and every s_ getter
		''' passes its slot, together with the column name, to GetField, so reads and writes never
		''' address the row by column position.
		''' </summary>
		Private fields As MyFields = New MyFields()

		''' <summary>
		''' QuerySource has to be set here before anything else runs, because LoadAll,
		''' LoadByPrimaryKey, the three command builders and the Where tear-offs all read it as the
		''' table name.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "FVSUnidadeEstrutura"
		End Sub

        ''' <summary>
        ''' Adds a blank row through the base class and sets no defaults of its own. The overload
        ''' taking a FVSUnidadeEstruturaInfo, further down, fills the row and can reuse an existing
        ''' loaded row instead of adding one.
        ''' </summary>
        Public Overrides Sub AddNew()
            MyBase.AddNew()
        End Sub

        ''' <summary>
        ''' Reads the whole table with no filter. No parameters are needed, so the list passed is
        ''' Nothing, and the Boolean returned is whatever LoadFromSql reports.
        ''' </summary>
        Public Function LoadAll() As Boolean
            Dim paramList As ListDictionary = Nothing
            ' adCmdText makes the base send the string as literal SQL, not as a stored procedure
            ' name, which is why the table name can simply be concatenated.
            Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, paramList, UAUADODB.CommandTypeEnum.adCmdText)
        End Function

        ''' <summary>
        ''' Loads the rows that match all seven key columns. The signature takes its arguments in
        ''' alphabetical order, the same order as GetPrimaryKeyFields, while paramList receives them
        ''' in table order (Empresa, Obra, CodServico, NumContServ, Prod, NumPer, Sequencia).
        ''' Callers must therefore follow the signature: LoadByPrimaryKey("S1", 1, 10, 3, "OB1", 7,
        ''' "A") binds Empresa to 1 and Obra to "OB1".
        ''' </summary>
        Public Overridable Function LoadByPrimaryKey(ByVal CodServico_FvsUnEst As String, ByVal Empresa_FvsUnEst As Int16, ByVal NumContServ_FvsUnEst As Int32, ByVal NumPer_FvsUnEst As Int32, ByVal Obra_FvsUnEst As String, ByVal Prod_FvsUnEst As Int32, ByVal Sequencia_FvsUnEst As String) As Boolean
            Dim paramList As New ListDictionary
            Dim whereSql As String = ""

            ' Each entry pairs a typed, sized parameter from the factory class with the caller's
            ' key value, so the base can bind the values when LoadFromSql runs.
            paramList.Add(_FVSUnidadeEstrutura.Parameters.Empresa_FvsUnEst, Empresa_FvsUnEst)
            paramList.Add(_FVSUnidadeEstrutura.Parameters.Obra_FvsUnEst, Obra_FvsUnEst)
            paramList.Add(_FVSUnidadeEstrutura.Parameters.CodServico_FvsUnEst, CodServico_FvsUnEst)
            paramList.Add(_FVSUnidadeEstrutura.Parameters.NumContServ_FvsUnEst, NumContServ_FvsUnEst)
            paramList.Add(_FVSUnidadeEstrutura.Parameters.Prod_FvsUnEst, Prod_FvsUnEst)
            paramList.Add(_FVSUnidadeEstrutura.Parameters.NumPer_FvsUnEst, NumPer_FvsUnEst)
            paramList.Add(_FVSUnidadeEstrutura.Parameters.Sequencia_FvsUnEst, Sequencia_FvsUnEst)

            ' The text built from the parameter list goes in front of the SELECT. GetDeleteCommand
            ' puts the same kind of prefix in front of its DELETE.
            Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
            ' whereSql is still empty at this point, so the text ends at "WHERE ". The key
            ' condition is added only in the return statement below.
            sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql
            ' GetWherePrimaryKey supplies the condition on the key columns from the base class. It
            ' has to come after the WHERE keyword built on the line above.
            whereSql = MyBase.GetWherePrimaryKey()
            ' Returns the base loader's Boolean unchanged. Nothing here checks how many rows were
            ' loaded.
            Return MyBase.LoadFromSql(sql & whereSql, paramList, UAUADODB.CommandTypeEnum.adCmdText)
        End Function

        ''' <summary>
        ''' Factory with one UAUADODB.Parameter per column, giving its SQL type and size. Each
        ''' getter calls CriaADODBAParameter on every read, and nothing is cached in this class. The
        ''' parameter names are the column names prefixed with "@", and GetInsertCommand and
        ''' AddJoinCondition depend on that when they strip the "@" to recover a column name.
        ''' ComVisible(False) keeps this nested class out of the COM interface.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
        Public Class Parameters 
		
			''' <summary>
			''' Empresa is the only SmallInt column, which matches the Int16 typed property.
			''' Fixed-width types such as this one are created with size 0.
			''' </summary>
			Public Shared ReadOnly Property Empresa_FvsUnEst() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter( "@Empresa_FvsUnEst", System.Data.SqlDbType.SmallInt, 0)
				End Get
			End Property
	
			''' <summary>
			''' Obra is VarChar with size 5, the smallest text width among the key columns.
			''' </summary>
			Public Shared ReadOnly Property Obra_FvsUnEst() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter( "@Obra_FvsUnEst", System.Data.SqlDbType.VarChar, 5)
				End Get
			End Property
	
			''' <summary>
			''' CodServico is VarChar with size 10 and is the third key column in table order.
			''' </summary>
			Public Shared ReadOnly Property CodServico_FvsUnEst() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter( "@CodServico_FvsUnEst", System.Data.SqlDbType.VarChar, 10)
				End Get
			End Property
	
			''' <summary>
			''' NumContServ is Int, paired with the Int32 typed property and the GetInteger and
			''' SetInteger helpers.
			''' </summary>
			Public Shared ReadOnly Property NumContServ_FvsUnEst() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter( "@NumContServ_FvsUnEst", System.Data.SqlDbType.Int, 0)
				End Get
			End Property
	
			''' <summary>
			''' Prod is Int and is one of the three Int32 key columns.
			''' </summary>
			Public Shared ReadOnly Property Prod_FvsUnEst() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter( "@Prod_FvsUnEst", System.Data.SqlDbType.Int, 0)
				End Get
			End Property
	
			''' <summary>
			''' NumPer is Int and is the last numeric key column.
			''' </summary>
			Public Shared ReadOnly Property NumPer_FvsUnEst() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter( "@NumPer_FvsUnEst", System.Data.SqlDbType.Int, 0)
				End Get
			End Property
	
			''' <summary>
			''' Sequencia is VarChar with size 20. It is the seventh and last key column, and the
			''' last parameter appended in LoadByPrimaryKey and GetDeleteCommand.
			''' </summary>
			Public Shared ReadOnly Property Sequencia_FvsUnEst() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter( "@Sequencia_FvsUnEst", System.Data.SqlDbType.VarChar, 20)
				End Get
			End Property
	
			''' <summary>
			''' Tipo is Bit, read and written as Boolean by the typed property. It is the first
			''' column outside the key.
			''' </summary>
			Public Shared ReadOnly Property Tipo_FvsUnEst() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter( "@Tipo_FvsUnEst", System.Data.SqlDbType.Bit, 0)
				End Get
			End Property
	
			''' <summary>
			''' CodItem is VarChar with size 30. ValidaDadosNotNull treats it as required even
			''' though it is not part of the key.
			''' </summary>
			Public Shared ReadOnly Property CodItem_FvsUnEst() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter( "@CodItem_FvsUnEst", System.Data.SqlDbType.VarChar, 30)
				End Get
			End Property
	
			''' <summary>
			''' Anexos is TinyInt, paired with the Byte typed property, so values on the .NET side
			''' range from 0 to 255. It is one of the nullable columns handled separately in AddNew
			''' and GetInfoData.
			''' </summary>
			Public Shared ReadOnly Property Anexos_FvsUnEst() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter( "@Anexos_FvsUnEst", System.Data.SqlDbType.TinyInt, 0)
				End Get
			End Property
	
			''' <summary>
			''' UsrAlt is VarChar with size 8, the same width as UsrAprov. ValidaDadosNotNull
			''' requires it.
			''' </summary>
			Public Shared ReadOnly Property UsrAlt_FvsUnEst() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter( "@UsrAlt_FvsUnEst", System.Data.SqlDbType.VarChar, 8)
				End Get
			End Property
	
			''' <summary>
			''' DataAlt is DateTime. It is required, and its missing value is detected by comparison
			''' with a fixed date because DateTime cannot be Nothing.
			''' </summary>
			Public Shared ReadOnly Property DataAlt_FvsUnEst() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter( "@DataAlt_FvsUnEst", System.Data.SqlDbType.DateTime, 0)
				End Get
			End Property
	
			''' <summary>
			''' Origem is VarChar with size 100, the widest text column, and it is nullable.
			''' </summary>
			Public Shared ReadOnly Property Origem_FvsUnEst() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter( "@Origem_FvsUnEst", System.Data.SqlDbType.VarChar, 100)
				End Get
			End Property
	
			''' <summary>
			''' Aprovada is Bit. AddNew copies it unconditionally, whereas the approval user and
			''' date can be null.
			''' </summary>
			Public Shared ReadOnly Property Aprovada_FvsUnEst() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter( "@Aprovada_FvsUnEst", System.Data.SqlDbType.Bit, 0)
				End Get
			End Property
	
			''' <summary>
			''' UsrAprov is VarChar with size 8 and is nullable.
			''' </summary>
			Public Shared ReadOnly Property UsrAprov_FvsUnEst() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter( "@UsrAprov_FvsUnEst", System.Data.SqlDbType.VarChar, 8)
				End Get
			End Property
	
			''' <summary>
			''' DataAprov is DateTime and is nullable, unlike DataAlt.
			''' </summary>
			Public Shared ReadOnly Property DataAprov_FvsUnEst() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter( "@DataAprov_FvsUnEst", System.Data.SqlDbType.DateTime, 0)
				End Get
			End Property
	
		End Class
		
		''' <summary>
		''' Column names as compile-time constants, used by the s_ properties, GetInfoData and the
		''' Where and Aggregate tear-offs. Each constant equals its parameter name without the "@",
		''' so a column added to the table needs an entry here, in Parameters and in
		''' CreateParameters.
		''' </summary>
		<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
		Public Class ColumnNames
		
            ''' <summary>
            ''' The first seven constants are the key columns, listed in the order CreateParameters
            ''' appends them, not in the alphabetical order of GetPrimaryKeyFields.
            ''' </summary>
            Public Const Empresa_FvsUnEst As String = "Empresa_FvsUnEst"
            Public Const Obra_FvsUnEst As String = "Obra_FvsUnEst"
            Public Const CodServico_FvsUnEst As String = "CodServico_FvsUnEst"
            Public Const NumContServ_FvsUnEst As String = "NumContServ_FvsUnEst"
            Public Const Prod_FvsUnEst As String = "Prod_FvsUnEst"
            Public Const NumPer_FvsUnEst As String = "NumPer_FvsUnEst"
            Public Const Sequencia_FvsUnEst As String = "Sequencia_FvsUnEst"
            Public Const Tipo_FvsUnEst As String = "Tipo_FvsUnEst"
            Public Const CodItem_FvsUnEst As String = "CodItem_FvsUnEst"
            Public Const Anexos_FvsUnEst As String = "Anexos_FvsUnEst"
            Public Const UsrAlt_FvsUnEst As String = "UsrAlt_FvsUnEst"
            Public Const DataAlt_FvsUnEst As String = "DataAlt_FvsUnEst"
            Public Const Origem_FvsUnEst As String = "Origem_FvsUnEst"
            Public Const Aprovada_FvsUnEst As String = "Aprovada_FvsUnEst"
            Public Const UsrAprov_FvsUnEst As String = "UsrAprov_FvsUnEst"
            Public Const DataAprov_FvsUnEst As String = "DataAprov_FvsUnEst"

        End Class
		
		''' <summary>
		''' Same names as ColumnNames, exposed as instance read-only properties. ComClass publishes
		''' public instance members to COM, while constants in a nested class are not reached that
		''' way, so COM callers get these names through ColumnNamesCOM. This class must be kept in
		''' step with ColumnNames by hand.
		''' </summary>
		<Microsoft.VisualBasic.ComClass()> Public Class FVSUnidadeEstruturaColumnNames
		
            Public ReadOnly Property Empresa_FvsUnEst() As String
                Get
                    Return "Empresa_FvsUnEst"
                End Get
            End Property

            Public ReadOnly Property Obra_FvsUnEst() As String
                Get
                    Return "Obra_FvsUnEst"
                End Get
            End Property

            Public ReadOnly Property CodServico_FvsUnEst() As String
                Get
                    Return "CodServico_FvsUnEst"
                End Get
            End Property

            Public ReadOnly Property NumContServ_FvsUnEst() As String
                Get
                    Return "NumContServ_FvsUnEst"
                End Get
            End Property

            Public ReadOnly Property Prod_FvsUnEst() As String
                Get
                    Return "Prod_FvsUnEst"
                End Get
            End Property

            Public ReadOnly Property NumPer_FvsUnEst() As String
                Get
                    Return "NumPer_FvsUnEst"
                End Get
            End Property

            Public ReadOnly Property Sequencia_FvsUnEst() As String
                Get
                    Return "Sequencia_FvsUnEst"
                End Get
            End Property

            Public ReadOnly Property Tipo_FvsUnEst() As String
                Get
                    Return "Tipo_FvsUnEst"
                End Get
            End Property

            Public ReadOnly Property CodItem_FvsUnEst() As String
                Get
                    Return "CodItem_FvsUnEst"
                End Get
            End Property

            Public ReadOnly Property Anexos_FvsUnEst() As String
                Get
                    Return "Anexos_FvsUnEst"
                End Get
            End Property

            Public ReadOnly Property UsrAlt_FvsUnEst() As String
                Get
                    Return "UsrAlt_FvsUnEst"
                End Get
            End Property

            Public ReadOnly Property DataAlt_FvsUnEst() As String
                Get
                    Return "DataAlt_FvsUnEst"
                End Get
            End Property

            Public ReadOnly Property Origem_FvsUnEst() As String
                Get
                    Return "Origem_FvsUnEst"
                End Get
            End Property

            Public ReadOnly Property Aprovada_FvsUnEst() As String
                Get
                    Return "Aprovada_FvsUnEst"
                End Get
            End Property

            Public ReadOnly Property UsrAprov_FvsUnEst() As String
                Get
                    Return "UsrAprov_FvsUnEst"
                End Get
            End Property

            Public ReadOnly Property DataAprov_FvsUnEst() As String
                Get
                    Return "DataAprov_FvsUnEst"
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Plain storage for sixteen Field references, one per column. The properties only get and
        ''' set their private slot and do no lookup, conversion or validation.
        ''' </summary>
        Private Class MyFields

            Private _Empresa_FvsUnEst As UAUADODB.Field
            Private _Obra_FvsUnEst As UAUADODB.Field
            Private _CodServico_FvsUnEst As UAUADODB.Field
            Private _NumContServ_FvsUnEst As UAUADODB.Field
            Private _Prod_FvsUnEst As UAUADODB.Field
            Private _NumPer_FvsUnEst As UAUADODB.Field
            Private _Sequencia_FvsUnEst As UAUADODB.Field
            Private _Tipo_FvsUnEst As UAUADODB.Field
            Private _CodItem_FvsUnEst As UAUADODB.Field
            Private _Anexos_FvsUnEst As UAUADODB.Field
            Private _UsrAlt_FvsUnEst As UAUADODB.Field
            Private _DataAlt_FvsUnEst As UAUADODB.Field
            Private _Origem_FvsUnEst As UAUADODB.Field
            Private _Aprovada_FvsUnEst As UAUADODB.Field
            Private _UsrAprov_FvsUnEst As UAUADODB.Field
            Private _DataAprov_FvsUnEst As UAUADODB.Field

            ''' <summary>
            ''' Pass-through accessor, like every property in this class. Its slot starts as
            ''' Nothing.
            ''' </summary>
            Public Property Empresa_FvsUnEst() As UAUADODB.Field
                Get
                    Return _Empresa_FvsUnEst
                End Get
                Set(ByVal Value As UAUADODB.Field)
                    _Empresa_FvsUnEst = Value
                End Set
            End Property

            Public Property Obra_FvsUnEst() As UAUADODB.Field
                Get
                    Return _Obra_FvsUnEst
                End Get
                Set(ByVal Value As UAUADODB.Field)
                    _Obra_FvsUnEst = Value
                End Set
            End Property

            Public Property CodServico_FvsUnEst() As UAUADODB.Field
                Get
                    Return _CodServico_FvsUnEst
                End Get
                Set(ByVal Value As UAUADODB.Field)
                    _CodServico_FvsUnEst = Value
                End Set
            End Property

            Public Property NumContServ_FvsUnEst() As UAUADODB.Field
                Get
                    Return _NumContServ_FvsUnEst
                End Get
                Set(ByVal Value As UAUADODB.Field)
                    _NumContServ_FvsUnEst = Value
                End Set
            End Property

            Public Property Prod_FvsUnEst() As UAUADODB.Field
                Get
                    Return _Prod_FvsUnEst
                End Get
                Set(ByVal Value As UAUADODB.Field)
                    _Prod_FvsUnEst = Value
                End Set
            End Property

            Public Property NumPer_FvsUnEst() As UAUADODB.Field
                Get
                    Return _NumPer_FvsUnEst
                End Get
                Set(ByVal Value As UAUADODB.Field)
                    _NumPer_FvsUnEst = Value
                End Set
            End Property

            Public Property Sequencia_FvsUnEst() As UAUADODB.Field
                Get
                    Return _Sequencia_FvsUnEst
                End Get
                Set(ByVal Value As UAUADODB.Field)
                    _Sequencia_FvsUnEst = Value
                End Set
            End Property

            Public Property Tipo_FvsUnEst() As UAUADODB.Field
                Get
                    Return _Tipo_FvsUnEst
                End Get
                Set(ByVal Value As UAUADODB.Field)
                    _Tipo_FvsUnEst = Value
                End Set
            End Property

            Public Property CodItem_FvsUnEst() As UAUADODB.Field
                Get
                    Return _CodItem_FvsUnEst
                End Get
                Set(ByVal Value As UAUADODB.Field)
                    _CodItem_FvsUnEst = Value
                End Set
            End Property

            Public Property Anexos_FvsUnEst() As UAUADODB.Field
                Get
                    Return _Anexos_FvsUnEst
                End Get
                Set(ByVal Value As UAUADODB.Field)
                    _Anexos_FvsUnEst = Value
                End Set
            End Property

            Public Property UsrAlt_FvsUnEst() As UAUADODB.Field
                Get
                    Return _UsrAlt_FvsUnEst
                End Get
                Set(ByVal Value As UAUADODB.Field)
                    _UsrAlt_FvsUnEst = Value
                End Set
            End Property

            Public Property DataAlt_FvsUnEst() As UAUADODB.Field
                Get
                    Return _DataAlt_FvsUnEst
                End Get
                Set(ByVal Value As UAUADODB.Field)
                    _DataAlt_FvsUnEst = Value
                End Set
            End Property

            Public Property Origem_FvsUnEst() As UAUADODB.Field
                Get
                    Return _Origem_FvsUnEst
                End Get
                Set(ByVal Value As UAUADODB.Field)
                    _Origem_FvsUnEst = Value
                End Set
            End Property

            Public Property Aprovada_FvsUnEst() As UAUADODB.Field
                Get
                    Return _Aprovada_FvsUnEst
                End Get
                Set(ByVal Value As UAUADODB.Field)
                    _Aprovada_FvsUnEst = Value
                End Set
            End Property

            Public Property UsrAprov_FvsUnEst() As UAUADODB.Field
                Get
                    Return _UsrAprov_FvsUnEst
                End Get
                Set(ByVal Value As UAUADODB.Field)
                    _UsrAprov_FvsUnEst = Value
                End Set
            End Property

            Public Property DataAprov_FvsUnEst() As UAUADODB.Field
                Get
                    Return _DataAprov_FvsUnEst
                End Get
                Set(ByVal Value As UAUADODB.Field)
                    _DataAprov_FvsUnEst = Value
                End Set
            End Property

        End Class
		
		Private tv As FVSUnidadeEstruturaColumnNames

		''' <summary>
		''' Creates the COM-visible names object on the first call and returns that same instance on
		''' later calls, so COM callers can compare or reuse it without repeated allocation.
		''' </summary>
		Public Function ColumnNamesCOM() As FVSUnidadeEstruturaColumnNames
            If tv Is Nothing Then
                tv = New FVSUnidadeEstruturaColumnNames
            End If
            Return tv
        End Function
		
		
		''' <summary>
		''' Typed accessor for the key column Empresa. It reads through GetShort and writes through
		''' SetShort, acting on the field that GetField resolves from the slot and the column name.
		''' It does no null mapping; s_Empresa_FvsUnEst is the form that turns null into an empty
		''' string.
		''' </summary>
		Public Overridable Property  Empresa_FvsUnEst As System.Int16
            Get
                Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_FvsUnEst, "Empresa_FvsUnEst"))
            End Get
            Set(ByVal Value As System.Int16)
                MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_FvsUnEst, "Empresa_FvsUnEst"), Value)
            End Set
        End Property

        ''' <summary>
        ''' Obra goes through GetString and SetString. AddNew(info) writes it unconditionally, and
        ''' GetInfoData reads it whenever a row is current.
        ''' </summary>
        Public Overridable Property  Obra_FvsUnEst As System.String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_FvsUnEst, "Obra_FvsUnEst"))
            End Get
            Set(ByVal Value As System.String)
                MyBase.SetString(MyBase.GetField(Me.fields.Obra_FvsUnEst, "Obra_FvsUnEst"), Value)
            End Set
        End Property

        ''' <summary>
        ''' CodServico uses the same string helpers as Obra. Being a key column, it is copied in
        ''' AddNew and in the key-only Info built by Delete.
        ''' </summary>
        Public Overridable Property  CodServico_FvsUnEst As System.String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.CodServico_FvsUnEst, "CodServico_FvsUnEst"))
            End Get
            Set(ByVal Value As System.String)
                MyBase.SetString(MyBase.GetField(Me.fields.CodServico_FvsUnEst, "CodServico_FvsUnEst"), Value)
            End Set
        End Property

        ''' <summary>
        ''' NumContServ goes through GetInteger and SetInteger. Null has to be written through
        ''' s_NumContServ_FvsUnEst or SetColumnNull, since an Int32 cannot carry it.
        ''' </summary>
        Public Overridable Property  NumContServ_FvsUnEst As System.Int32
            Get
                Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumContServ_FvsUnEst, "NumContServ_FvsUnEst"))
            End Get
            Set(ByVal Value As System.Int32)
                MyBase.SetInteger(MyBase.GetField(Me.fields.NumContServ_FvsUnEst, "NumContServ_FvsUnEst"), Value)
            End Set
        End Property

        ''' <summary>
        ''' Prod uses the same integer helpers as NumContServ and is part of the seven-column key.
        ''' </summary>
        Public Overridable Property  Prod_FvsUnEst As System.Int32
            Get
                Return MyBase.GetInteger(MyBase.GetField(Me.fields.Prod_FvsUnEst, "Prod_FvsUnEst"))
            End Get
            Set(ByVal Value As System.Int32)
                MyBase.SetInteger(MyBase.GetField(Me.fields.Prod_FvsUnEst, "Prod_FvsUnEst"), Value)
            End Set
        End Property

        ''' <summary>
        ''' NumPer is the last integer key column and uses GetInteger and SetInteger like the other
        ''' two.
        ''' </summary>
        Public Overridable Property  NumPer_FvsUnEst As System.Int32
            Get
                Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumPer_FvsUnEst, "NumPer_FvsUnEst"))
            End Get
            Set(ByVal Value As System.Int32)
                MyBase.SetInteger(MyBase.GetField(Me.fields.NumPer_FvsUnEst, "NumPer_FvsUnEst"), Value)
            End Set
        End Property

        ''' <summary>
        ''' Sequencia, the last key column, goes through the string helpers.
        ''' </summary>
        Public Overridable Property  Sequencia_FvsUnEst As System.String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.Sequencia_FvsUnEst, "Sequencia_FvsUnEst"))
            End Get
            Set(ByVal Value As System.String)
                MyBase.SetString(MyBase.GetField(Me.fields.Sequencia_FvsUnEst, "Sequencia_FvsUnEst"), Value)
            End Set
        End Property

        ''' <summary>
        ''' Tipo goes through GetBoolean and SetBoolean. The Bit column's null state is visible only
        ''' through IsColumnNull or s_Tipo_FvsUnEst.
        ''' </summary>
        Public Overridable Property  Tipo_FvsUnEst As System.Boolean
            Get
                Return MyBase.GetBoolean(MyBase.GetField(Me.fields.Tipo_FvsUnEst, "Tipo_FvsUnEst"))
            End Get
            Set(ByVal Value As System.Boolean)
                MyBase.SetBoolean(MyBase.GetField(Me.fields.Tipo_FvsUnEst, "Tipo_FvsUnEst"), Value)
            End Set
        End Property

        ''' <summary>
        ''' CodItem goes through the string helpers. It is copied unconditionally by AddNew and
        ''' GetInfoData because validation treats it as required.
        ''' </summary>
        Public Overridable Property  CodItem_FvsUnEst As System.String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.CodItem_FvsUnEst, "CodItem_FvsUnEst"))
            End Get
            Set(ByVal Value As System.String)
                MyBase.SetString(MyBase.GetField(Me.fields.CodItem_FvsUnEst, "CodItem_FvsUnEst"), Value)
            End Set
        End Property

        ''' <summary>
        ''' Anexos goes through GetByte and SetByte. AddNew and GetInfoData check it for null before
        ''' using this accessor.
        ''' </summary>
        Public Overridable Property  Anexos_FvsUnEst As System.Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_FvsUnEst, "Anexos_FvsUnEst"))
            End Get
            Set(ByVal Value As System.Byte)
                MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_FvsUnEst, "Anexos_FvsUnEst"), Value)
            End Set
        End Property

        ''' <summary>
        ''' UsrAlt goes through the string helpers and is one of the values ValidaDadosNotNull
        ''' requires.
        ''' </summary>
        Public Overridable Property  UsrAlt_FvsUnEst As System.String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_FvsUnEst, "UsrAlt_FvsUnEst"))
            End Get
            Set(ByVal Value As System.String)
                MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_FvsUnEst, "UsrAlt_FvsUnEst"), Value)
            End Set
        End Property

        ''' <summary>
        ''' DataAlt goes through GetDateTime and SetDateTime. AddNew copies it unconditionally after
        ''' validation has compared it with the sentinel date.
        ''' </summary>
        Public Overridable Property  DataAlt_FvsUnEst As System.DateTime
            Get
                Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_FvsUnEst, "DataAlt_FvsUnEst"))
            End Get
            Set(ByVal Value As System.DateTime)
                MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_FvsUnEst, "DataAlt_FvsUnEst"), Value)
            End Set
        End Property

        ''' <summary>
        ''' Origem goes through the string helpers. Callers check for null before reading it, as
        ''' GetInfoData does.
        ''' </summary>
        Public Overridable Property  Origem_FvsUnEst As System.String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.Origem_FvsUnEst, "Origem_FvsUnEst"))
            End Get
            Set(ByVal Value As System.String)
                MyBase.SetString(MyBase.GetField(Me.fields.Origem_FvsUnEst, "Origem_FvsUnEst"), Value)
            End Set
        End Property

        ''' <summary>
        ''' Aprovada goes through the Boolean helpers and, unlike the approval user and date, is
        ''' copied by AddNew without a null check.
        ''' </summary>
        Public Overridable Property  Aprovada_FvsUnEst As System.Boolean
            Get
                Return MyBase.GetBoolean(MyBase.GetField(Me.fields.Aprovada_FvsUnEst, "Aprovada_FvsUnEst"))
            End Get
            Set(ByVal Value As System.Boolean)
                MyBase.SetBoolean(MyBase.GetField(Me.fields.Aprovada_FvsUnEst, "Aprovada_FvsUnEst"), Value)
            End Set
        End Property

        ''' <summary>
        ''' UsrAprov goes through the string helpers and is nullable, so AddNew and GetInfoData test
        ''' IsColumnNull before touching it.
        ''' </summary>
        Public Overridable Property  UsrAprov_FvsUnEst As System.String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAprov_FvsUnEst, "UsrAprov_FvsUnEst"))
            End Get
            Set(ByVal Value As System.String)
                MyBase.SetString(MyBase.GetField(Me.fields.UsrAprov_FvsUnEst, "UsrAprov_FvsUnEst"), Value)
            End Set
        End Property

        ''' <summary>
        ''' DataAprov goes through the DateTime helpers. It is handled the same way as UsrAprov on
        ''' the nullable path.
        ''' </summary>
        Public Overridable Property  DataAprov_FvsUnEst As System.DateTime
            Get
                Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAprov_FvsUnEst, "DataAprov_FvsUnEst"))
            End Get
            Set(ByVal Value As System.DateTime)
                MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAprov_FvsUnEst, "DataAprov_FvsUnEst"), Value)
            End Set
        End Property


		''' <summary>
		''' Text form of Empresa for callers that work in strings. The getter checks IsColumnNull by
		''' column name first and returns String.Empty for null; otherwise GetShortAsString formats
		''' the value. VB's string = operator treats Nothing as equal to "", so the setter stores
		''' null for either of them and passes any other text to SetShortAsString and then to the
		''' typed setter.
		''' </summary>
		Public Overridable Property s_Empresa_FvsUnEst() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Empresa_FvsUnEst) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_FvsUnEst, "Empresa_FvsUnEst"))
				End If
			End Get
			Set(ByVal Value As String)
				' Example: s_Empresa_FvsUnEst = "" calls SetColumnNull, and so does Nothing.
				' s_Empresa_FvsUnEst = "12" passes "12" to SetShortAsString and stores the result
				' through Empresa_FvsUnEst.
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.Empresa_FvsUnEst)
				Else
					Me.Empresa_FvsUnEst = MyBase.SetShortAsString(Value)
				End If
			End Set
		End Property

        ''' <summary>
        ''' The same null-to-empty mapping for Obra, with GetStringAsString and SetStringAsString
        ''' between the text and the typed property. Because of that mapping an empty Obra cannot be
        ''' stored through this property; it becomes null.
        ''' </summary>
        Public Overridable Property s_Obra_FvsUnEst() As String
            Get
                If MyBase.IsColumnNull(ColumnNames.Obra_FvsUnEst) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_FvsUnEst, "Obra_FvsUnEst"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.Obra_FvsUnEst)
                Else
                    Me.Obra_FvsUnEst = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' CodServico text form. As with Obra, an empty string is stored as null, not as an empty
        ''' value.
        ''' </summary>
        Public Overridable Property s_CodServico_FvsUnEst() As String
            Get
                If MyBase.IsColumnNull(ColumnNames.CodServico_FvsUnEst) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodServico_FvsUnEst, "CodServico_FvsUnEst"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.CodServico_FvsUnEst)
                Else
                    Me.CodServico_FvsUnEst = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' NumContServ text form. An empty string sets the column to null rather than to zero;
        ''' other text is converted by SetIntegerAsString.
        ''' </summary>
        Public Overridable Property s_NumContServ_FvsUnEst() As String
            Get
                If MyBase.IsColumnNull(ColumnNames.NumContServ_FvsUnEst) Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumContServ_FvsUnEst, "NumContServ_FvsUnEst"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.NumContServ_FvsUnEst)
                Else
                    Me.NumContServ_FvsUnEst = MyBase.SetIntegerAsString(Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Prod text form, using the same integer conversion helpers and the same empty-means-null
        ''' rule.
        ''' </summary>
        Public Overridable Property s_Prod_FvsUnEst() As String
            Get
                If MyBase.IsColumnNull(ColumnNames.Prod_FvsUnEst) Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Prod_FvsUnEst, "Prod_FvsUnEst"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.Prod_FvsUnEst)
                Else
                    Me.Prod_FvsUnEst = MyBase.SetIntegerAsString(Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' NumPer text form. Reading it from a null column gives "" rather than raising an error,
        ''' because of the IsColumnNull check that comes first.
        ''' </summary>
        Public Overridable Property s_NumPer_FvsUnEst() As String
            Get
                If MyBase.IsColumnNull(ColumnNames.NumPer_FvsUnEst) Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumPer_FvsUnEst, "NumPer_FvsUnEst"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.NumPer_FvsUnEst)
                Else
                    Me.NumPer_FvsUnEst = MyBase.SetIntegerAsString(Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Sequencia text form. An empty string becomes null, so this property cannot store a key
        ''' value of "".
        ''' </summary>
        Public Overridable Property s_Sequencia_FvsUnEst() As String
            Get
                If MyBase.IsColumnNull(ColumnNames.Sequencia_FvsUnEst) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Sequencia_FvsUnEst, "Sequencia_FvsUnEst"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.Sequencia_FvsUnEst)
                Else
                    Me.Sequencia_FvsUnEst = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Tipo text form. Empty means null, which lets the Bit column show a third state besides
        ''' the two Boolean values. Other text goes through SetBooleanAsString.
        ''' </summary>
        Public Overridable Property s_Tipo_FvsUnEst() As String
            Get
                If MyBase.IsColumnNull(ColumnNames.Tipo_FvsUnEst) Then
                    Return String.Empty
                Else
                    Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.Tipo_FvsUnEst, "Tipo_FvsUnEst"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.Tipo_FvsUnEst)
                Else
                    Me.Tipo_FvsUnEst = MyBase.SetBooleanAsString(Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' CodItem text form with the same empty-means-null rule; GetStringAsString formats it when
        ''' the column is not null.
        ''' </summary>
        Public Overridable Property s_CodItem_FvsUnEst() As String
            Get
                If MyBase.IsColumnNull(ColumnNames.CodItem_FvsUnEst) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodItem_FvsUnEst, "CodItem_FvsUnEst"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.CodItem_FvsUnEst)
                Else
                    Me.CodItem_FvsUnEst = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Anexos text form. Non-empty text is converted by SetByteAsString before being stored as
        ''' a Byte.
        ''' </summary>
        Public Overridable Property s_Anexos_FvsUnEst() As String
            Get
                If MyBase.IsColumnNull(ColumnNames.Anexos_FvsUnEst) Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_FvsUnEst, "Anexos_FvsUnEst"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.Anexos_FvsUnEst)
                Else
                    Me.Anexos_FvsUnEst = MyBase.SetByteAsString(Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' UsrAlt text form. An empty string is stored as null, even though the Info validation
        ''' requires a value for this column.
        ''' </summary>
        Public Overridable Property s_UsrAlt_FvsUnEst() As String
            Get
                If MyBase.IsColumnNull(ColumnNames.UsrAlt_FvsUnEst) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_FvsUnEst, "UsrAlt_FvsUnEst"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.UsrAlt_FvsUnEst)
                Else
                    Me.UsrAlt_FvsUnEst = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' DataAlt text form. GetDateTimeAsString and SetDateTimeAsString handle the conversion in
        ''' both directions, and "" means null.
        ''' </summary>
        Public Overridable Property s_DataAlt_FvsUnEst() As String
            Get
                If MyBase.IsColumnNull(ColumnNames.DataAlt_FvsUnEst) Then
                    Return String.Empty
                Else
                    Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_FvsUnEst, "DataAlt_FvsUnEst"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.DataAlt_FvsUnEst)
                Else
                    Me.DataAlt_FvsUnEst = MyBase.SetDateTimeAsString(Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Origem text form for the nullable column; "" and Nothing both store null.
        ''' </summary>
        Public Overridable Property s_Origem_FvsUnEst() As String
            Get
                If MyBase.IsColumnNull(ColumnNames.Origem_FvsUnEst) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Origem_FvsUnEst, "Origem_FvsUnEst"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.Origem_FvsUnEst)
                Else
                    Me.Origem_FvsUnEst = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Aprovada text form, with the Boolean string helpers and the same null mapping as Tipo.
        ''' </summary>
        Public Overridable Property s_Aprovada_FvsUnEst() As String
            Get
                If MyBase.IsColumnNull(ColumnNames.Aprovada_FvsUnEst) Then
                    Return String.Empty
                Else
                    Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.Aprovada_FvsUnEst, "Aprovada_FvsUnEst"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.Aprovada_FvsUnEst)
                Else
                    Me.Aprovada_FvsUnEst = MyBase.SetBooleanAsString(Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' UsrAprov text form; an empty value clears the column to null.
        ''' </summary>
        Public Overridable Property s_UsrAprov_FvsUnEst() As String
            Get
                If MyBase.IsColumnNull(ColumnNames.UsrAprov_FvsUnEst) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAprov_FvsUnEst, "UsrAprov_FvsUnEst"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.UsrAprov_FvsUnEst)
                Else
                    Me.UsrAprov_FvsUnEst = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' DataAprov text form. Null reads back as "", which is how a caller using strings can tell
        ''' there is no approval date.
        ''' </summary>
        Public Overridable Property s_DataAprov_FvsUnEst() As String
            Get
                If MyBase.IsColumnNull(ColumnNames.DataAprov_FvsUnEst) Then
                    Return String.Empty
                Else
                    Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAprov_FvsUnEst, "DataAprov_FvsUnEst"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.DataAprov_FvsUnEst)
                Else
                    Me.DataAprov_FvsUnEst = MyBase.SetDateTimeAsString(Value)
                End If
            End Set
        End Property


		''' <summary>
		''' Filter builder, created on first read and then kept for the life of the entity. This is
		''' what lets its cached WhereParameter objects survive between calls until WhereClauseReset
		''' runs.
		''' </summary>
		Private _whereClause As WhereClause = Nothing
		Public ReadOnly Property Where() As WhereClause
			Get
				If _whereClause Is Nothing Then
					_whereClause = New WhereClause(Me)
				End If
				Return _whereClause
			End Get
		End Property
		
		''' <summary>
		''' Aggregate builder, created lazily like Where and kept so that its cached
		''' AggregateParameter objects persist until AggregateClauseReset.
		''' </summary>
		Private _aggregateClause As AggregateClause = Nothing
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause(Me)
				End If
				Return _aggregateClause
			End Get
		End Property

		''' <summary>
		''' Builds an INSERT over all sixteen columns using positional "?" markers. The column list
		''' is rebuilt from the parameter names, so CreateParameters alone decides which columns are
		''' written and the order in which the markers bind.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As UAUADODB.Command
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
			Dim sqlColumns As StringBuilder = New StringBuilder
			Dim sqlValues As StringBuilder = New StringBuilder
			
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			
			Me.CreateParameters(cmd)
			
			Dim p As UAUADODB.Parameter
			
			' For each parameter, a name such as "@Obra_FvsUnEst" becomes "[Obra_FvsUnEst]," in
			' the column list, paired with one "?," marker. Replace removes every "@" in the name,
			' not only a leading one.
			For Each p In cmd.Parameters
				sqlColumns.Append("[")
				sqlColumns.Append(p.Name.Replace("@",""))
				sqlColumns.Append("],")
				sqlValues.Append("?,")
			Next
			
			' Both builders end with a comma, which ToString(0, Length - 1) drops:
			' "[Empresa_FvsUnEst],[Obra_FvsUnEst]," becomes "[Empresa_FvsUnEst],[Obra_FvsUnEst]".
			' CreateParameters appends sixteen parameters on every call, so neither builder is
			' empty here and Length - 1 never goes negative.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlColumns.ToString(0, sqlColumns.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1))
			Return cmd
		End Function

		''' <summary>
		''' Appends the same sixteen parameters as the insert and lets the base GetSQLUpdate turn
		''' that collection into the statement text. The WHERE and SET parts therefore come from the
		''' base class, not from this method.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			' The parameters have to exist before GetSQLUpdate runs, because cmd.Parameters is its
			' only input.
			Me.CreateParameters(cmd)
			cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
			Return cmd
		End Function

		''' <summary>
		''' Builds a DELETE restricted to the primary key. Only the seven key parameters are
		''' appended, in table order, and the same text builder used by LoadByPrimaryKey runs over
		''' them to form the prefix.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
			Dim sqlCommand As System.Text.StringBuilder = New StringBuilder()
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			
			cmd.Parameters.Append(_FVSUnidadeEstrutura.Parameters.Empresa_FvsUnEst)
			cmd.Parameters.Append(_FVSUnidadeEstrutura.Parameters.Obra_FvsUnEst)
			cmd.Parameters.Append(_FVSUnidadeEstrutura.Parameters.CodServico_FvsUnEst)
			cmd.Parameters.Append(_FVSUnidadeEstrutura.Parameters.NumContServ_FvsUnEst)
			cmd.Parameters.Append(_FVSUnidadeEstrutura.Parameters.Prod_FvsUnEst)
			cmd.Parameters.Append(_FVSUnidadeEstrutura.Parameters.NumPer_FvsUnEst)
			cmd.Parameters.Append(_FVSUnidadeEstrutura.Parameters.Sequencia_FvsUnEst)
			' CommandText starts as the text built from the seven parameters. The DELETE is then
			' appended with +=, so that prefix stays in front of the statement.
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
			' GetWherePrimaryKey is the same base helper LoadByPrimaryKey uses, so loading by key
			' and deleting select rows with the same condition.
			cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
			Return cmd
		End Function
		
		''' <summary>
		''' Appends all sixteen column parameters, keys first, in the order shared by insert and
		''' update. GetInsertCommand's "?" markers bind by position, so moving a line here changes
		''' which value fills which column.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
			cmd.Parameters.Append(_FVSUnidadeEstrutura.Parameters.Empresa_FvsUnEst)
			cmd.Parameters.Append(_FVSUnidadeEstrutura.Parameters.Obra_FvsUnEst)
			cmd.Parameters.Append(_FVSUnidadeEstrutura.Parameters.CodServico_FvsUnEst)
			cmd.Parameters.Append(_FVSUnidadeEstrutura.Parameters.NumContServ_FvsUnEst)
			cmd.Parameters.Append(_FVSUnidadeEstrutura.Parameters.Prod_FvsUnEst)
			cmd.Parameters.Append(_FVSUnidadeEstrutura.Parameters.NumPer_FvsUnEst)
			cmd.Parameters.Append(_FVSUnidadeEstrutura.Parameters.Sequencia_FvsUnEst)
			cmd.Parameters.Append(_FVSUnidadeEstrutura.Parameters.Tipo_FvsUnEst)
			cmd.Parameters.Append(_FVSUnidadeEstrutura.Parameters.CodItem_FvsUnEst)
			cmd.Parameters.Append(_FVSUnidadeEstrutura.Parameters.Anexos_FvsUnEst)
			cmd.Parameters.Append(_FVSUnidadeEstrutura.Parameters.UsrAlt_FvsUnEst)
			cmd.Parameters.Append(_FVSUnidadeEstrutura.Parameters.DataAlt_FvsUnEst)
			cmd.Parameters.Append(_FVSUnidadeEstrutura.Parameters.Origem_FvsUnEst)
			cmd.Parameters.Append(_FVSUnidadeEstrutura.Parameters.Aprovada_FvsUnEst)
			cmd.Parameters.Append(_FVSUnidadeEstrutura.Parameters.UsrAprov_FvsUnEst)
			cmd.Parameters.Append(_FVSUnidadeEstrutura.Parameters.DataAprov_FvsUnEst)
		End Sub
		
		''' <summary>
		''' Overridden so that the base class can get the seven key column names. They are listed
		''' alphabetically, which is the order of the LoadByPrimaryKey and Delete signatures, not
		''' the table order used when parameters are appended.
		''' </summary>
		Protected Overrides Function GetPrimaryKeyFields() As String()
			Return New String() {"CodServico_FvsUnEst", "Empresa_FvsUnEst", "NumContServ_FvsUnEst", "NumPer_FvsUnEst", "Obra_FvsUnEst", "Prod_FvsUnEst", "Sequencia_FvsUnEst"}
		End Function

        ''' <summary>
        ''' Moves the cursor to the row at a zero-based index by rewinding and stepping forward. An
        ''' index of zero or less leaves it on the first row. An index at or past RowCount steps
        ''' RowCount - 1 times. For example, with 3 rows, Item(2) makes two moves to the third row,
        ''' and Item(5) makes two moves and ends on the last row.
        ''' </summary>
        Public Sub Item(ByVal Index As Integer)
            ' With an empty row set, any Index of zero or more lands in this branch. The loop
            ' bound becomes -2, so the loop runs no times and only the Rewind happens.
            If Index >= Me.RowCount Then
                Me.Rewind()
                For I As Integer = 0 To Me.RowCount - 2
                    Me.MoveNext()
                Next
            ElseIf Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                For I As Integer = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End Sub

        ''' <summary>
        ''' Wraps one JoinParameter from the Joins list to give typed access to join conditions on
        ''' this table's columns. The conditions live in that JoinParameter's JoinConditions
        ''' dictionary; the _J fields below only cache what has been handed out, and TearOff is the
        ''' path that finds or creates them.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
		Public Class JoinClause
			
            ''' <summary>
            ''' The wrapper holds only the JoinParameter reference, so two wrappers built on the
            ''' same JoinParameter see the same conditions.
            ''' </summary>
            Public Sub New(ByVal JParameter As JoinParameter)
                Me._joinparameter = JParameter
            End Sub
			
			Private _joinparameter As JoinParameter
			
			Private _tearOff As TearOffJoinParameter
			''' <summary>
			''' Creates the tear-off on first read and keeps it for the life of this wrapper.
			''' </summary>
			Public ReadOnly Property TearOff() As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffJoinParameter(_joinparameter)
					End If
					Return _tearOff
				End Get
			End Property

			''' <summary>
			''' Result columns are passed straight to the JoinParameter; this wrapper keeps no list
			''' of its own.
			''' </summary>
			Public Sub AddResultColumn(ByVal ColumnName As String)
				_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub
			
			Public Sub ClearResultColumn()
				_joinparameter.ClearResultColumnFromJoinedTable()
			End Sub

			''' <summary>
			''' Empties the dictionary and also drops every cached _J field. Without the second
			''' step, a property such as Obra_FvsUnEst would keep returning a condition that is no
			''' longer in the dictionary.
			''' </summary>
			Protected Sub ClearJoinConditions()
				_joinparameter.JoinConditions.Clear()
				_Empresa_FvsUnEst_J = Nothing
				_Obra_FvsUnEst_J = Nothing
				_CodServico_FvsUnEst_J = Nothing
				_NumContServ_FvsUnEst_J = Nothing
				_Prod_FvsUnEst_J = Nothing
				_NumPer_FvsUnEst_J = Nothing
				_Sequencia_FvsUnEst_J = Nothing
				_Tipo_FvsUnEst_J = Nothing
				_CodItem_FvsUnEst_J = Nothing
				_Anexos_FvsUnEst_J = Nothing
				_UsrAlt_FvsUnEst_J = Nothing
				_DataAlt_FvsUnEst_J = Nothing
				_Origem_FvsUnEst_J = Nothing
				_Aprovada_FvsUnEst_J = Nothing
				_UsrAprov_FvsUnEst_J = Nothing
				_DataAprov_FvsUnEst_J = Nothing
			End Sub
			
			Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.IGUAL) As JoinCondition
				Dim JC As JoinCondition
                Dim FromField As String

				' A bare name is the same key the TearOff properties use, so
				' AddJoinCondition(Nothing, Parameters.Obra_FvsUnEst) and TearOff.Obra_FvsUnEst
				' return one shared condition.
				If FromJoinClause Is Nothing Then
					FromField = ColumnParameter.Name.Replace( "@", "")
				Else
					FromField = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace( "@", "") & "]"
				End If

				' If an entry already exists, it is returned as is. A second call with a different
				' Operand gets the first condition unchanged, because the operand is applied only
				' when the key is new.
				If _joinparameter.JoinConditions.ContainsKey(FromField) Then
					JC = _joinparameter.JoinConditions(FromField)
				Else
					JC = New JoinCondition(FromField, ColumnParameter, "", Operand, False, Nothing, Nothing)
					_joinparameter.AddJoinCondition(JC)
				End If

				Return JC
			End Function
			
			
            ''' <summary>
            ''' Filled on first read through TearOff. Later reads on this wrapper return the same
            ''' condition until ClearJoinConditions sets the field back to Nothing.
            ''' </summary>
            Dim _Empresa_FvsUnEst_J As JoinCondition = Nothing
            Public ReadOnly Property Empresa_FvsUnEst() As JoinCondition
                Get
                    If _Empresa_FvsUnEst_J Is Nothing Then
                        _Empresa_FvsUnEst_J = TearOff.Empresa_FvsUnEst
                    End If
                    Return _Empresa_FvsUnEst_J
                End Get
            End Property

            ''' <summary>
            ''' Same caching as Empresa. The condition found or created by TearOff is keyed by the
            ''' bare name "Obra_FvsUnEst".
            ''' </summary>
            Dim _Obra_FvsUnEst_J As JoinCondition = Nothing
            Public ReadOnly Property Obra_FvsUnEst() As JoinCondition
                Get
                    If _Obra_FvsUnEst_J Is Nothing Then
                        _Obra_FvsUnEst_J = TearOff.Obra_FvsUnEst
                    End If
                    Return _Obra_FvsUnEst_J
                End Get
            End Property

            Dim _CodServico_FvsUnEst_J As JoinCondition = Nothing
            Public ReadOnly Property CodServico_FvsUnEst() As JoinCondition
                Get
                    If _CodServico_FvsUnEst_J Is Nothing Then
                        _CodServico_FvsUnEst_J = TearOff.CodServico_FvsUnEst
                    End If
                    Return _CodServico_FvsUnEst_J
                End Get
            End Property

            Dim _NumContServ_FvsUnEst_J As JoinCondition = Nothing
            Public ReadOnly Property NumContServ_FvsUnEst() As JoinCondition
                Get
                    If _NumContServ_FvsUnEst_J Is Nothing Then
                        _NumContServ_FvsUnEst_J = TearOff.NumContServ_FvsUnEst
                    End If
                    Return _NumContServ_FvsUnEst_J
                End Get
            End Property

            Dim _Prod_FvsUnEst_J As JoinCondition = Nothing
            Public ReadOnly Property Prod_FvsUnEst() As JoinCondition
                Get
                    If _Prod_FvsUnEst_J Is Nothing Then
                        _Prod_FvsUnEst_J = TearOff.Prod_FvsUnEst
                    End If
                    Return _Prod_FvsUnEst_J
                End Get
            End Property

            Dim _NumPer_FvsUnEst_J As JoinCondition = Nothing
            Public ReadOnly Property NumPer_FvsUnEst() As JoinCondition
                Get
                    If _NumPer_FvsUnEst_J Is Nothing Then
                        _NumPer_FvsUnEst_J = TearOff.NumPer_FvsUnEst
                    End If
                    Return _NumPer_FvsUnEst_J
                End Get
            End Property

            Dim _Sequencia_FvsUnEst_J As JoinCondition = Nothing
            Public ReadOnly Property Sequencia_FvsUnEst() As JoinCondition
                Get
                    If _Sequencia_FvsUnEst_J Is Nothing Then
                        _Sequencia_FvsUnEst_J = TearOff.Sequencia_FvsUnEst
                    End If
                    Return _Sequencia_FvsUnEst_J
                End Get
            End Property

            ''' <summary>
            ''' The non-key columns are cached the same way, so any column can serve as a join
            ''' condition, not just the key.
            ''' </summary>
            Dim _Tipo_FvsUnEst_J As JoinCondition = Nothing
            Public ReadOnly Property Tipo_FvsUnEst() As JoinCondition
                Get
                    If _Tipo_FvsUnEst_J Is Nothing Then
                        _Tipo_FvsUnEst_J = TearOff.Tipo_FvsUnEst
                    End If
                    Return _Tipo_FvsUnEst_J
                End Get
            End Property

            Dim _CodItem_FvsUnEst_J As JoinCondition = Nothing
            Public ReadOnly Property CodItem_FvsUnEst() As JoinCondition
                Get
                    If _CodItem_FvsUnEst_J Is Nothing Then
                        _CodItem_FvsUnEst_J = TearOff.CodItem_FvsUnEst
                    End If
                    Return _CodItem_FvsUnEst_J
                End Get
            End Property

            Dim _Anexos_FvsUnEst_J As JoinCondition = Nothing
            Public ReadOnly Property Anexos_FvsUnEst() As JoinCondition
                Get
                    If _Anexos_FvsUnEst_J Is Nothing Then
                        _Anexos_FvsUnEst_J = TearOff.Anexos_FvsUnEst
                    End If
                    Return _Anexos_FvsUnEst_J
                End Get
            End Property

            Dim _UsrAlt_FvsUnEst_J As JoinCondition = Nothing
            Public ReadOnly Property UsrAlt_FvsUnEst() As JoinCondition
                Get
                    If _UsrAlt_FvsUnEst_J Is Nothing Then
                        _UsrAlt_FvsUnEst_J = TearOff.UsrAlt_FvsUnEst
                    End If
                    Return _UsrAlt_FvsUnEst_J
                End Get
            End Property

            Dim _DataAlt_FvsUnEst_J As JoinCondition = Nothing
            Public ReadOnly Property DataAlt_FvsUnEst() As JoinCondition
                Get
                    If _DataAlt_FvsUnEst_J Is Nothing Then
                        _DataAlt_FvsUnEst_J = TearOff.DataAlt_FvsUnEst
                    End If
                    Return _DataAlt_FvsUnEst_J
                End Get
            End Property

            Dim _Origem_FvsUnEst_J As JoinCondition = Nothing
            Public ReadOnly Property Origem_FvsUnEst() As JoinCondition
                Get
                    If _Origem_FvsUnEst_J Is Nothing Then
                        _Origem_FvsUnEst_J = TearOff.Origem_FvsUnEst
                    End If
                    Return _Origem_FvsUnEst_J
                End Get
            End Property

            Dim _Aprovada_FvsUnEst_J As JoinCondition = Nothing
            Public ReadOnly Property Aprovada_FvsUnEst() As JoinCondition
                Get
                    If _Aprovada_FvsUnEst_J Is Nothing Then
                        _Aprovada_FvsUnEst_J = TearOff.Aprovada_FvsUnEst
                    End If
                    Return _Aprovada_FvsUnEst_J
                End Get
            End Property

            Dim _UsrAprov_FvsUnEst_J As JoinCondition = Nothing
            Public ReadOnly Property UsrAprov_FvsUnEst() As JoinCondition
                Get
                    If _UsrAprov_FvsUnEst_J Is Nothing Then
                        _UsrAprov_FvsUnEst_J = TearOff.UsrAprov_FvsUnEst
                    End If
                    Return _UsrAprov_FvsUnEst_J
                End Get
            End Property

            Dim _DataAprov_FvsUnEst_J As JoinCondition = Nothing
            Public ReadOnly Property DataAprov_FvsUnEst() As JoinCondition
                Get
                    If _DataAprov_FvsUnEst_J Is Nothing Then
                        _DataAprov_FvsUnEst_J = TearOff.DataAprov_FvsUnEst
                    End If
                    Return _DataAprov_FvsUnEst_J
                End Get
            End Property


			''' <summary>
			''' Looks conditions up in the JoinParameter by plain column name. When one is absent,
			''' it creates a condition with the IGUAL operand and the table name
			''' "FVSUnidadeEstrutura" as the last argument, and registers it before returning it.
			''' Because the dictionary is checked first, repeated reads add no duplicates.
			''' </summary>
			<System.Runtime.InteropServices.ComVisibleAttribute(False)>
			Public Class TearOffJoinParameter
			
				Public Sub New(ByVal clause As JoinParameter)
                    Me._clause = clause
                End Sub
			
				Private _clause As JoinParameter
			
		
				Public ReadOnly Property Empresa_FvsUnEst() As JoinCondition
					Get
						Dim where As JoinCondition
						' The lookup by "Empresa_FvsUnEst" matches conditions added here or
						' through AddJoinCondition with no FromJoinClause, since both use the bare
						' column name as the key.
						If _clause.JoinConditions.ContainsKey("Empresa_FvsUnEst") Then
							where = _clause.JoinConditions("Empresa_FvsUnEst")
						Else
							' The new condition is given IGUAL; a caller wanting another operand
							' has to change it on the returned object, or add the condition
							' through AddJoinCondition first.
							where = New JoinCondition("Empresa_FvsUnEst", _FVSUnidadeEstrutura.Parameters.Empresa_FvsUnEst, "", WhereParameter.Operand.IGUAL, False, Nothing, "FVSUnidadeEstrutura")
							_clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property
		
				Public ReadOnly Property Obra_FvsUnEst() As JoinCondition
					Get
						Dim where As JoinCondition
						If _clause.JoinConditions.ContainsKey("Obra_FvsUnEst") Then
							where = _clause.JoinConditions("Obra_FvsUnEst")
						Else
							where = New JoinCondition("Obra_FvsUnEst", _FVSUnidadeEstrutura.Parameters.Obra_FvsUnEst, "", WhereParameter.Operand.IGUAL, False, Nothing, "FVSUnidadeEstrutura")
							_clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property
		
				Public ReadOnly Property CodServico_FvsUnEst() As JoinCondition
					Get
						Dim where As JoinCondition
						If _clause.JoinConditions.ContainsKey("CodServico_FvsUnEst") Then
							where = _clause.JoinConditions("CodServico_FvsUnEst")
						Else
							where = New JoinCondition("CodServico_FvsUnEst", _FVSUnidadeEstrutura.Parameters.CodServico_FvsUnEst, "", WhereParameter.Operand.IGUAL, False, Nothing, "FVSUnidadeEstrutura")
							_clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property
		
				Public ReadOnly Property NumContServ_FvsUnEst() As JoinCondition
					Get
						Dim where As JoinCondition
						If _clause.JoinConditions.ContainsKey("NumContServ_FvsUnEst") Then
							where = _clause.JoinConditions("NumContServ_FvsUnEst")
						Else
							where = New JoinCondition("NumContServ_FvsUnEst", _FVSUnidadeEstrutura.Parameters.NumContServ_FvsUnEst, "", WhereParameter.Operand.IGUAL, False, Nothing, "FVSUnidadeEstrutura")
							_clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property
		
				Public ReadOnly Property Prod_FvsUnEst() As JoinCondition
					Get
						Dim where As JoinCondition
						If _clause.JoinConditions.ContainsKey("Prod_FvsUnEst") Then
							where = _clause.JoinConditions("Prod_FvsUnEst")
						Else
							where = New JoinCondition("Prod_FvsUnEst", _FVSUnidadeEstrutura.Parameters.Prod_FvsUnEst, "", WhereParameter.Operand.IGUAL, False, Nothing, "FVSUnidadeEstrutura")
							_clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property
		
				Public ReadOnly Property NumPer_FvsUnEst() As JoinCondition
					Get
						Dim where As JoinCondition
						If _clause.JoinConditions.ContainsKey("NumPer_FvsUnEst") Then
							where = _clause.JoinConditions("NumPer_FvsUnEst")
						Else
							where = New JoinCondition("NumPer_FvsUnEst", _FVSUnidadeEstrutura.Parameters.NumPer_FvsUnEst, "", WhereParameter.Operand.IGUAL, False, Nothing, "FVSUnidadeEstrutura")
							_clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property
		
				Public ReadOnly Property Sequencia_FvsUnEst() As JoinCondition
					Get
						Dim where As JoinCondition
						If _clause.JoinConditions.ContainsKey("Sequencia_FvsUnEst") Then
							where = _clause.JoinConditions("Sequencia_FvsUnEst")
						Else
							where = New JoinCondition("Sequencia_FvsUnEst", _FVSUnidadeEstrutura.Parameters.Sequencia_FvsUnEst, "", WhereParameter.Operand.IGUAL, False, Nothing, "FVSUnidadeEstrutura")
							_clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property
		
				Public ReadOnly Property Tipo_FvsUnEst() As JoinCondition
					Get
						Dim where As JoinCondition
						If _clause.JoinConditions.ContainsKey("Tipo_FvsUnEst") Then
							where = _clause.JoinConditions("Tipo_FvsUnEst")
						Else
							where = New JoinCondition("Tipo_FvsUnEst", _FVSUnidadeEstrutura.Parameters.Tipo_FvsUnEst, "", WhereParameter.Operand.IGUAL, False, Nothing, "FVSUnidadeEstrutura")
							_clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property
		
				Public ReadOnly Property CodItem_FvsUnEst() As JoinCondition
					Get
						Dim where As JoinCondition
						If _clause.JoinConditions.ContainsKey("CodItem_FvsUnEst") Then
							where = _clause.JoinConditions("CodItem_FvsUnEst")
						Else
							where = New JoinCondition("CodItem_FvsUnEst", _FVSUnidadeEstrutura.Parameters.CodItem_FvsUnEst, "", WhereParameter.Operand.IGUAL, False, Nothing, "FVSUnidadeEstrutura")
							_clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property
		
				Public ReadOnly Property Anexos_FvsUnEst() As JoinCondition
					Get
						Dim where As JoinCondition
						If _clause.JoinConditions.ContainsKey("Anexos_FvsUnEst") Then
							where = _clause.JoinConditions("Anexos_FvsUnEst")
						Else
							where = New JoinCondition("Anexos_FvsUnEst", _FVSUnidadeEstrutura.Parameters.Anexos_FvsUnEst, "", WhereParameter.Operand.IGUAL, False, Nothing, "FVSUnidadeEstrutura")
							_clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property
		
				Public ReadOnly Property UsrAlt_FvsUnEst() As JoinCondition
					Get
						Dim where As JoinCondition
						If _clause.JoinConditions.ContainsKey("UsrAlt_FvsUnEst") Then
							where = _clause.JoinConditions("UsrAlt_FvsUnEst")
						Else
							where = New JoinCondition("UsrAlt_FvsUnEst", _FVSUnidadeEstrutura.Parameters.UsrAlt_FvsUnEst, "", WhereParameter.Operand.IGUAL, False, Nothing, "FVSUnidadeEstrutura")
							_clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property
		
				Public ReadOnly Property DataAlt_FvsUnEst() As JoinCondition
					Get
						Dim where As JoinCondition
						If _clause.JoinConditions.ContainsKey("DataAlt_FvsUnEst") Then
							where = _clause.JoinConditions("DataAlt_FvsUnEst")
						Else
							where = New JoinCondition("DataAlt_FvsUnEst", _FVSUnidadeEstrutura.Parameters.DataAlt_FvsUnEst, "", WhereParameter.Operand.IGUAL, False, Nothing, "FVSUnidadeEstrutura")
							_clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property
		
				Public ReadOnly Property Origem_FvsUnEst() As JoinCondition
					Get
						Dim where As JoinCondition
						If _clause.JoinConditions.ContainsKey("Origem_FvsUnEst") Then
							where = _clause.JoinConditions("Origem_FvsUnEst")
						Else
							where = New JoinCondition("Origem_FvsUnEst", _FVSUnidadeEstrutura.Parameters.Origem_FvsUnEst, "", WhereParameter.Operand.IGUAL, False, Nothing, "FVSUnidadeEstrutura")
							_clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property
		
				Public ReadOnly Property Aprovada_FvsUnEst() As JoinCondition
					Get
						Dim where As JoinCondition
						If _clause.JoinConditions.ContainsKey("Aprovada_FvsUnEst") Then
							where = _clause.JoinConditions("Aprovada_FvsUnEst")
						Else
							where = New JoinCondition("Aprovada_FvsUnEst", _FVSUnidadeEstrutura.Parameters.Aprovada_FvsUnEst, "", WhereParameter.Operand.IGUAL, False, Nothing, "FVSUnidadeEstrutura")
							_clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property
		
				Public ReadOnly Property UsrAprov_FvsUnEst() As JoinCondition
					Get
						Dim where As JoinCondition
						If _clause.JoinConditions.ContainsKey("UsrAprov_FvsUnEst") Then
							where = _clause.JoinConditions("UsrAprov_FvsUnEst")
						Else
							where = New JoinCondition("UsrAprov_FvsUnEst", _FVSUnidadeEstrutura.Parameters.UsrAprov_FvsUnEst, "", WhereParameter.Operand.IGUAL, False, Nothing, "FVSUnidadeEstrutura")
							_clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property
		
				Public ReadOnly Property DataAprov_FvsUnEst() As JoinCondition
					Get
						Dim where As JoinCondition
						If _clause.JoinConditions.ContainsKey("DataAprov_FvsUnEst") Then
							where = _clause.JoinConditions("DataAprov_FvsUnEst")
						Else
							where = New JoinCondition("DataAprov_FvsUnEst", _FVSUnidadeEstrutura.Parameters.DataAprov_FvsUnEst, "", WhereParameter.Operand.IGUAL, False, Nothing, "FVSUnidadeEstrutura")
							_clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property
		
			End Class
			
		End Class
		
		''' <summary>
		''' Per-column filter builder bound to one entity. The first read of a column property
		''' creates an IGUAL WhereParameter through TearOff and registers it on the entity's Query
		''' under QuerySource. Later reads return the cached parameter without registering it again,
		''' so changes made to it act on the object already registered.
		''' </summary>
		<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
		Public Class WhereClause
		
			Public Sub New(ByVal entity As BusinessEntity)
                Me._entity = entity
            End Sub
		
			Private _entity As BusinessEntity
			
			Private _tearOff As TearOffWhereParameter
			''' <summary>
			''' Created on first read and reused, so the cached column properties and direct TearOff
			''' reads work against the same entity Query.
			''' </summary>
			Public ReadOnly Property TearOff() As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffWhereParameter(Me)
					End If
					Return _tearOff
				End Get
			End Property
		
            ''' <summary>
            ''' Stays Nothing until the first read of Empresa_FvsUnEst, and is set back to Nothing
            ''' by WhereClauseReset.
            ''' </summary>
            Dim _Empresa_FvsUnEst_W As WhereParameter = Nothing
            Public ReadOnly Property Empresa_FvsUnEst() As WhereParameter
                Get
                    If _Empresa_FvsUnEst_W Is Nothing Then
                        _Empresa_FvsUnEst_W = TearOff.Empresa_FvsUnEst
                    End If
                    Return _Empresa_FvsUnEst_W
                End Get
            End Property

            ''' <summary>
            ''' Obra is cached the same way. Reading Where.Obra_FvsUnEst twice registers only one
            ''' condition.
            ''' </summary>
            Dim _Obra_FvsUnEst_W As WhereParameter = Nothing
            Public ReadOnly Property Obra_FvsUnEst() As WhereParameter
                Get
                    If _Obra_FvsUnEst_W Is Nothing Then
                        _Obra_FvsUnEst_W = TearOff.Obra_FvsUnEst
                    End If
                    Return _Obra_FvsUnEst_W
                End Get
            End Property

            Dim _CodServico_FvsUnEst_W As WhereParameter = Nothing
            Public ReadOnly Property CodServico_FvsUnEst() As WhereParameter
                Get
                    If _CodServico_FvsUnEst_W Is Nothing Then
                        _CodServico_FvsUnEst_W = TearOff.CodServico_FvsUnEst
                    End If
                    Return _CodServico_FvsUnEst_W
                End Get
            End Property

            Dim _NumContServ_FvsUnEst_W As WhereParameter = Nothing
            Public ReadOnly Property NumContServ_FvsUnEst() As WhereParameter
                Get
                    If _NumContServ_FvsUnEst_W Is Nothing Then
                        _NumContServ_FvsUnEst_W = TearOff.NumContServ_FvsUnEst
                    End If
                    Return _NumContServ_FvsUnEst_W
                End Get
            End Property

            Dim _Prod_FvsUnEst_W As WhereParameter = Nothing
            Public ReadOnly Property Prod_FvsUnEst() As WhereParameter
                Get
                    If _Prod_FvsUnEst_W Is Nothing Then
                        _Prod_FvsUnEst_W = TearOff.Prod_FvsUnEst
                    End If
                    Return _Prod_FvsUnEst_W
                End Get
            End Property

            Dim _NumPer_FvsUnEst_W As WhereParameter = Nothing
            Public ReadOnly Property NumPer_FvsUnEst() As WhereParameter
                Get
                    If _NumPer_FvsUnEst_W Is Nothing Then
                        _NumPer_FvsUnEst_W = TearOff.NumPer_FvsUnEst
                    End If
                    Return _NumPer_FvsUnEst_W
                End Get
            End Property

            Dim _Sequencia_FvsUnEst_W As WhereParameter = Nothing
            Public ReadOnly Property Sequencia_FvsUnEst() As WhereParameter
                Get
                    If _Sequencia_FvsUnEst_W Is Nothing Then
                        _Sequencia_FvsUnEst_W = TearOff.Sequencia_FvsUnEst
                    End If
                    Return _Sequencia_FvsUnEst_W
                End Get
            End Property

            Dim _Tipo_FvsUnEst_W As WhereParameter = Nothing
            Public ReadOnly Property Tipo_FvsUnEst() As WhereParameter
                Get
                    If _Tipo_FvsUnEst_W Is Nothing Then
                        _Tipo_FvsUnEst_W = TearOff.Tipo_FvsUnEst
                    End If
                    Return _Tipo_FvsUnEst_W
                End Get
            End Property

            Dim _CodItem_FvsUnEst_W As WhereParameter = Nothing
            Public ReadOnly Property CodItem_FvsUnEst() As WhereParameter
                Get
                    If _CodItem_FvsUnEst_W Is Nothing Then
                        _CodItem_FvsUnEst_W = TearOff.CodItem_FvsUnEst
                    End If
                    Return _CodItem_FvsUnEst_W
                End Get
            End Property

            Dim _Anexos_FvsUnEst_W As WhereParameter = Nothing
            Public ReadOnly Property Anexos_FvsUnEst() As WhereParameter
                Get
                    If _Anexos_FvsUnEst_W Is Nothing Then
                        _Anexos_FvsUnEst_W = TearOff.Anexos_FvsUnEst
                    End If
                    Return _Anexos_FvsUnEst_W
                End Get
            End Property

            Dim _UsrAlt_FvsUnEst_W As WhereParameter = Nothing
            Public ReadOnly Property UsrAlt_FvsUnEst() As WhereParameter
                Get
                    If _UsrAlt_FvsUnEst_W Is Nothing Then
                        _UsrAlt_FvsUnEst_W = TearOff.UsrAlt_FvsUnEst
                    End If
                    Return _UsrAlt_FvsUnEst_W
                End Get
            End Property

            ''' <summary>
            ''' DataAlt is cached like the other columns. For a range on this column, the second
            ''' bound needs TearOff.DataAlt_FvsUnEst, because this property returns the first
            ''' condition again.
            ''' </summary>
            Dim _DataAlt_FvsUnEst_W As WhereParameter = Nothing
            Public ReadOnly Property DataAlt_FvsUnEst() As WhereParameter
                Get
                    If _DataAlt_FvsUnEst_W Is Nothing Then
                        _DataAlt_FvsUnEst_W = TearOff.DataAlt_FvsUnEst
                    End If
                    Return _DataAlt_FvsUnEst_W
                End Get
            End Property

            Dim _Origem_FvsUnEst_W As WhereParameter = Nothing
            Public ReadOnly Property Origem_FvsUnEst() As WhereParameter
                Get
                    If _Origem_FvsUnEst_W Is Nothing Then
                        _Origem_FvsUnEst_W = TearOff.Origem_FvsUnEst
                    End If
                    Return _Origem_FvsUnEst_W
                End Get
            End Property

            Dim _Aprovada_FvsUnEst_W As WhereParameter = Nothing
            Public ReadOnly Property Aprovada_FvsUnEst() As WhereParameter
                Get
                    If _Aprovada_FvsUnEst_W Is Nothing Then
                        _Aprovada_FvsUnEst_W = TearOff.Aprovada_FvsUnEst
                    End If
                    Return _Aprovada_FvsUnEst_W
                End Get
            End Property

            Dim _UsrAprov_FvsUnEst_W As WhereParameter = Nothing
            Public ReadOnly Property UsrAprov_FvsUnEst() As WhereParameter
                Get
                    If _UsrAprov_FvsUnEst_W Is Nothing Then
                        _UsrAprov_FvsUnEst_W = TearOff.UsrAprov_FvsUnEst
                    End If
                    Return _UsrAprov_FvsUnEst_W
                End Get
            End Property

            Dim _DataAprov_FvsUnEst_W As WhereParameter = Nothing
            Public ReadOnly Property DataAprov_FvsUnEst() As WhereParameter
                Get
                    If _DataAprov_FvsUnEst_W Is Nothing Then
                        _DataAprov_FvsUnEst_W = TearOff.DataAprov_FvsUnEst
                    End If
                    Return _DataAprov_FvsUnEst_W
                End Get
            End Property


			''' <summary>
			''' Forgets every cached parameter and calls FlushWhereParameters on the entity's Query,
			''' so the next read of a column property registers a new condition. Clearing only the
			''' fields would leave old conditions on the Query; flushing only the Query would leave
			''' the properties returning objects that are no longer registered.
			''' </summary>
			Public Sub WhereClauseReset()

            _Empresa_FvsUnEst_W = Nothing
				_Obra_FvsUnEst_W = Nothing
				_CodServico_FvsUnEst_W = Nothing
				_NumContServ_FvsUnEst_W = Nothing
				_Prod_FvsUnEst_W = Nothing
				_NumPer_FvsUnEst_W = Nothing
				_Sequencia_FvsUnEst_W = Nothing
				_Tipo_FvsUnEst_W = Nothing
				_CodItem_FvsUnEst_W = Nothing
				_Anexos_FvsUnEst_W = Nothing
				_UsrAlt_FvsUnEst_W = Nothing
				_DataAlt_FvsUnEst_W = Nothing
				_Origem_FvsUnEst_W = Nothing
				_Aprovada_FvsUnEst_W = Nothing
				_UsrAprov_FvsUnEst_W = Nothing
				_DataAprov_FvsUnEst_W = Nothing
				Me._entity.Query.FlushWhereParameters()
			
			End Sub
		
			''' <summary>
			''' Unlike WhereClause, creates and registers a new WhereParameter on every read.
			''' Reading TearOff.DataAlt_FvsUnEst twice therefore adds two conditions on the same
			''' column, such as the two ends of a date range.
			''' </summary>
			<System.Runtime.InteropServices.ComVisibleAttribute(False)>
			Public Class TearOffWhereParameter
		
				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
		
				Private _clause as WhereClause
			
				Public ReadOnly Property Empresa_FvsUnEst() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_FvsUnEst, Parameters.Empresa_FvsUnEst, WhereParameter.Operand.IGUAL)
						' AddWhereParemeter receives QuerySource as well as the parameter, which
						' ties the condition to this table's name on the shared Query.
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
                End Property

                Public ReadOnly Property Obra_FvsUnEst() As WhereParameter
                    Get
                        ' Each tear-off property follows the same pattern: the column name from
                        ' ColumnNames, the typed parameter from Parameters, and IGUAL as the
                        ' starting operand.
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_FvsUnEst, Parameters.Obra_FvsUnEst, WhereParameter.Operand.IGUAL)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property CodServico_FvsUnEst() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.CodServico_FvsUnEst, Parameters.CodServico_FvsUnEst, WhereParameter.Operand.IGUAL)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property NumContServ_FvsUnEst() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.NumContServ_FvsUnEst, Parameters.NumContServ_FvsUnEst, WhereParameter.Operand.IGUAL)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Prod_FvsUnEst() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_FvsUnEst, Parameters.Prod_FvsUnEst, WhereParameter.Operand.IGUAL)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property NumPer_FvsUnEst() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPer_FvsUnEst, Parameters.NumPer_FvsUnEst, WhereParameter.Operand.IGUAL)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Sequencia_FvsUnEst() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.Sequencia_FvsUnEst, Parameters.Sequencia_FvsUnEst, WhereParameter.Operand.IGUAL)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Tipo_FvsUnEst() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_FvsUnEst, Parameters.Tipo_FvsUnEst, WhereParameter.Operand.IGUAL)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property CodItem_FvsUnEst() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.CodItem_FvsUnEst, Parameters.CodItem_FvsUnEst, WhereParameter.Operand.IGUAL)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Anexos_FvsUnEst() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_FvsUnEst, Parameters.Anexos_FvsUnEst, WhereParameter.Operand.IGUAL)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property UsrAlt_FvsUnEst() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_FvsUnEst, Parameters.UsrAlt_FvsUnEst, WhereParameter.Operand.IGUAL)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property DataAlt_FvsUnEst() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_FvsUnEst, Parameters.DataAlt_FvsUnEst, WhereParameter.Operand.IGUAL)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Origem_FvsUnEst() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_FvsUnEst, Parameters.Origem_FvsUnEst, WhereParameter.Operand.IGUAL)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Aprovada_FvsUnEst() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.Aprovada_FvsUnEst, Parameters.Aprovada_FvsUnEst, WhereParameter.Operand.IGUAL)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property UsrAprov_FvsUnEst() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAprov_FvsUnEst, Parameters.UsrAprov_FvsUnEst, WhereParameter.Operand.IGUAL)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property DataAprov_FvsUnEst() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAprov_FvsUnEst, Parameters.DataAprov_FvsUnEst, WhereParameter.Operand.IGUAL)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property


			End Class

		End Class
		
		''' <summary>
		''' Aggregate counterpart of WhereClause. The first read of a column property creates an
		''' AggregateParameter through TearOff and registers it on the entity's Query; later reads
		''' return the cached object until AggregateClauseReset.
		''' </summary>
		<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
		Public Class AggregateClause
		
			Public Sub New(ByVal entity As BusinessEntity)
                Me._entity = entity
            End Sub
		
			Private _entity As BusinessEntity
			
			Private _tearOff As TearOffAggregateParameter
			''' <summary>
			''' Created once, so repeated TearOff reads share the same clause reference and entity
			''' Query.
			''' </summary>
			Public ReadOnly Property TearOff() As TearOffAggregateParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffAggregateParameter(Me)
					End If
					Return _tearOff
				End Get
			End Property

            ''' <summary>
            ''' Cache fields reuse the _W suffix of WhereClause but hold AggregateParameter objects.
            ''' </summary>
            Dim _Empresa_FvsUnEst_W As AggregateParameter = Nothing
            Public ReadOnly Property Empresa_FvsUnEst() As AggregateParameter
                Get
                    If _Empresa_FvsUnEst_W Is Nothing Then
                        _Empresa_FvsUnEst_W = TearOff.Empresa_FvsUnEst
                    End If
                    Return _Empresa_FvsUnEst_W
                End Get
            End Property

            Dim _Obra_FvsUnEst_W As AggregateParameter = Nothing
            Public ReadOnly Property Obra_FvsUnEst() As AggregateParameter
                Get
                    If _Obra_FvsUnEst_W Is Nothing Then
                        _Obra_FvsUnEst_W = TearOff.Obra_FvsUnEst
                    End If
                    Return _Obra_FvsUnEst_W
                End Get
            End Property

            Dim _CodServico_FvsUnEst_W As AggregateParameter = Nothing
            Public ReadOnly Property CodServico_FvsUnEst() As AggregateParameter
                Get
                    If _CodServico_FvsUnEst_W Is Nothing Then
                        _CodServico_FvsUnEst_W = TearOff.CodServico_FvsUnEst
                    End If
                    Return _CodServico_FvsUnEst_W
                End Get
            End Property

            Dim _NumContServ_FvsUnEst_W As AggregateParameter = Nothing
            Public ReadOnly Property NumContServ_FvsUnEst() As AggregateParameter
                Get
                    If _NumContServ_FvsUnEst_W Is Nothing Then
                        _NumContServ_FvsUnEst_W = TearOff.NumContServ_FvsUnEst
                    End If
                    Return _NumContServ_FvsUnEst_W
                End Get
            End Property

            Dim _Prod_FvsUnEst_W As AggregateParameter = Nothing
            Public ReadOnly Property Prod_FvsUnEst() As AggregateParameter
                Get
                    If _Prod_FvsUnEst_W Is Nothing Then
                        _Prod_FvsUnEst_W = TearOff.Prod_FvsUnEst
                    End If
                    Return _Prod_FvsUnEst_W
                End Get
            End Property

            Dim _NumPer_FvsUnEst_W As AggregateParameter = Nothing
            Public ReadOnly Property NumPer_FvsUnEst() As AggregateParameter
                Get
                    If _NumPer_FvsUnEst_W Is Nothing Then
                        _NumPer_FvsUnEst_W = TearOff.NumPer_FvsUnEst
                    End If
                    Return _NumPer_FvsUnEst_W
                End Get
            End Property

            Dim _Sequencia_FvsUnEst_W As AggregateParameter = Nothing
            Public ReadOnly Property Sequencia_FvsUnEst() As AggregateParameter
                Get
                    If _Sequencia_FvsUnEst_W Is Nothing Then
                        _Sequencia_FvsUnEst_W = TearOff.Sequencia_FvsUnEst
                    End If
                    Return _Sequencia_FvsUnEst_W
                End Get
            End Property

            Dim _Tipo_FvsUnEst_W As AggregateParameter = Nothing
            Public ReadOnly Property Tipo_FvsUnEst() As AggregateParameter
                Get
                    If _Tipo_FvsUnEst_W Is Nothing Then
                        _Tipo_FvsUnEst_W = TearOff.Tipo_FvsUnEst
                    End If
                    Return _Tipo_FvsUnEst_W
                End Get
            End Property

            Dim _CodItem_FvsUnEst_W As AggregateParameter = Nothing
            Public ReadOnly Property CodItem_FvsUnEst() As AggregateParameter
                Get
                    If _CodItem_FvsUnEst_W Is Nothing Then
                        _CodItem_FvsUnEst_W = TearOff.CodItem_FvsUnEst
                    End If
                    Return _CodItem_FvsUnEst_W
                End Get
            End Property

            Dim _Anexos_FvsUnEst_W As AggregateParameter = Nothing
            Public ReadOnly Property Anexos_FvsUnEst() As AggregateParameter
                Get
                    If _Anexos_FvsUnEst_W Is Nothing Then
                        _Anexos_FvsUnEst_W = TearOff.Anexos_FvsUnEst
                    End If
                    Return _Anexos_FvsUnEst_W
                End Get
            End Property

            Dim _UsrAlt_FvsUnEst_W As AggregateParameter = Nothing
            Public ReadOnly Property UsrAlt_FvsUnEst() As AggregateParameter
                Get
                    If _UsrAlt_FvsUnEst_W Is Nothing Then
                        _UsrAlt_FvsUnEst_W = TearOff.UsrAlt_FvsUnEst
                    End If
                    Return _UsrAlt_FvsUnEst_W
                End Get
            End Property

            Dim _DataAlt_FvsUnEst_W As AggregateParameter = Nothing
            Public ReadOnly Property DataAlt_FvsUnEst() As AggregateParameter
                Get
                    If _DataAlt_FvsUnEst_W Is Nothing Then
                        _DataAlt_FvsUnEst_W = TearOff.DataAlt_FvsUnEst
                    End If
                    Return _DataAlt_FvsUnEst_W
                End Get
            End Property

            Dim _Origem_FvsUnEst_W As AggregateParameter = Nothing
            Public ReadOnly Property Origem_FvsUnEst() As AggregateParameter
                Get
                    If _Origem_FvsUnEst_W Is Nothing Then
                        _Origem_FvsUnEst_W = TearOff.Origem_FvsUnEst
                    End If
                    Return _Origem_FvsUnEst_W
                End Get
            End Property

            Dim _Aprovada_FvsUnEst_W As AggregateParameter = Nothing
            Public ReadOnly Property Aprovada_FvsUnEst() As AggregateParameter
                Get
                    If _Aprovada_FvsUnEst_W Is Nothing Then
                        _Aprovada_FvsUnEst_W = TearOff.Aprovada_FvsUnEst
                    End If
                    Return _Aprovada_FvsUnEst_W
                End Get
            End Property

            Dim _UsrAprov_FvsUnEst_W As AggregateParameter = Nothing
            Public ReadOnly Property UsrAprov_FvsUnEst() As AggregateParameter
                Get
                    If _UsrAprov_FvsUnEst_W Is Nothing Then
                        _UsrAprov_FvsUnEst_W = TearOff.UsrAprov_FvsUnEst
                    End If
                    Return _UsrAprov_FvsUnEst_W
                End Get
            End Property

            Dim _DataAprov_FvsUnEst_W As AggregateParameter = Nothing
            Public ReadOnly Property DataAprov_FvsUnEst() As AggregateParameter
                Get
                    If _DataAprov_FvsUnEst_W Is Nothing Then
                        _DataAprov_FvsUnEst_W = TearOff.DataAprov_FvsUnEst
                    End If
                    Return _DataAprov_FvsUnEst_W
                End Get
            End Property


			''' <summary>
			''' Clears every cached aggregate and calls FlushAggregateParameters, for the same
			''' reason WhereClauseReset clears both sides: otherwise the cache and the Query's list
			''' would disagree.
			''' </summary>
			Public Sub AggregateClauseReset()

            _Empresa_FvsUnEst_W = Nothing
				_Obra_FvsUnEst_W = Nothing
				_CodServico_FvsUnEst_W = Nothing
				_NumContServ_FvsUnEst_W = Nothing
				_Prod_FvsUnEst_W = Nothing
				_NumPer_FvsUnEst_W = Nothing
				_Sequencia_FvsUnEst_W = Nothing
				_Tipo_FvsUnEst_W = Nothing
				_CodItem_FvsUnEst_W = Nothing
				_Anexos_FvsUnEst_W = Nothing
				_UsrAlt_FvsUnEst_W = Nothing
				_DataAlt_FvsUnEst_W = Nothing
				_Origem_FvsUnEst_W = Nothing
				_Aprovada_FvsUnEst_W = Nothing
				_UsrAprov_FvsUnEst_W = Nothing
				_DataAprov_FvsUnEst_W = Nothing
				Me._entity.Query.FlushAggregateParameters()
			
			End Sub
		
			''' <summary>
			''' Creates and registers a new AggregateParameter on every read, so two aggregates over
			''' one column come from reading the same tear-off property twice.
			''' </summary>
			<System.Runtime.InteropServices.ComVisibleAttribute(False)>
			Public Class TearOffAggregateParameter
		
				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub
		
				Private _clause as AggregateClause
		
                Public ReadOnly Property Empresa_FvsUnEst() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_FvsUnEst, Parameters.Empresa_FvsUnEst)
                        ' AddAggregateParameter receives only the parameter, not QuerySource as
                        ' the where registration does.
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Obra_FvsUnEst() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_FvsUnEst, Parameters.Obra_FvsUnEst)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property CodServico_FvsUnEst() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodServico_FvsUnEst, Parameters.CodServico_FvsUnEst)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property NumContServ_FvsUnEst() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumContServ_FvsUnEst, Parameters.NumContServ_FvsUnEst)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Prod_FvsUnEst() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_FvsUnEst, Parameters.Prod_FvsUnEst)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property NumPer_FvsUnEst() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPer_FvsUnEst, Parameters.NumPer_FvsUnEst)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Sequencia_FvsUnEst() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Sequencia_FvsUnEst, Parameters.Sequencia_FvsUnEst)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Tipo_FvsUnEst() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_FvsUnEst, Parameters.Tipo_FvsUnEst)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property CodItem_FvsUnEst() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodItem_FvsUnEst, Parameters.CodItem_FvsUnEst)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Anexos_FvsUnEst() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_FvsUnEst, Parameters.Anexos_FvsUnEst)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property UsrAlt_FvsUnEst() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_FvsUnEst, Parameters.UsrAlt_FvsUnEst)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property DataAlt_FvsUnEst() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_FvsUnEst, Parameters.DataAlt_FvsUnEst)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Origem_FvsUnEst() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_FvsUnEst, Parameters.Origem_FvsUnEst)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Aprovada_FvsUnEst() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Aprovada_FvsUnEst, Parameters.Aprovada_FvsUnEst)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property UsrAprov_FvsUnEst() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAprov_FvsUnEst, Parameters.UsrAprov_FvsUnEst)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property DataAprov_FvsUnEst() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAprov_FvsUnEst, Parameters.DataAprov_FvsUnEst)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property


			End Class
			
		End Class

        ''' <summary>
        ''' Join list used by the Joins property. It inherits its storage from ListJoinsParameter
        ''' and changes only how items are read.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
        Public Class JoinsProxy
            Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
            ''' <summary>
            ''' Shadows the base indexer so it returns a JoinClause, or Nothing when the alias is
            ''' absent. A new wrapper is built on every call, so the _J caches and TearOff do not
            ''' carry over between two reads of Joins("X"). The conditions themselves do, because
            ''' they live in the shared JoinParameter.
            ''' </summary>
            Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
                Get
                    If Me.Contains(JoinedAlias) Then
                        Return New JoinClause(MyBase.Item(JoinedAlias))
                    End If
                    Return Nothing
                End Get
            End Property
        End Class

        Private _joins As JoinsProxy = Nothing
        ''' <summary>
        ''' Permite realizar a junção com uma ou mais tabelas
        ''' </summary>
        Public ReadOnly Property Joins() As JoinsProxy
            Get
                ' The proxy is created once and passed to Query.SetJoins on the first read, so
                ' joins added through it end up in the list the Query holds.
                If _joins Is Nothing Then
                    _joins = New JoinsProxy
                    Me.Query.SetJoins(_joins)
                End If
                Return _joins
            End Get
        End Property



        ''' <summary>
        ''' Single validation entry point for AddNew, Insert and Alter. Throw without an argument
        ''' rethrows the caught exception and keeps its original stack trace.
        ''' </summary>
        Private Sub ValidaDados(ByVal objFVSUnidadeEstruturaInfo As FVSUnidadeEstruturaInfo)

            Try
                'valida campos not null's
                ValidaDadosNotNull(objFVSUnidadeEstruturaInfo)

            Catch ex As Exception
                Throw
            End Try

        End Sub

        Private Sub ValidaDELETE(ByVal CodServico_FvsUnEst As String, ByVal Empresa_FvsUnEst As Int16, ByVal NumContServ_FvsUnEst As Int32, ByVal NumPer_FvsUnEst As Int32, ByVal Obra_FvsUnEst As String, ByVal Prod_FvsUnEst As Int32, ByVal Sequencia_FvsUnEst As String)

        End Sub

        ''' <summary>
        ''' Collects the names of every required value that is missing and throws once with all of
        ''' them, instead of stopping at the first. Only the string members and DataAlt are checked,
        ''' since the numeric and Boolean members are value types that cannot be Nothing. An empty
        ''' string is not Nothing, so "" passes.
        ''' </summary>
        Private Sub ValidaDadosNotNull(ByVal objFVSUnidadeEstruturaInfo As FVSUnidadeEstruturaInfo)

            Dim mensagem As String = ""

            Try

                If objFVSUnidadeEstruturaInfo.Obra_FvsUnEst Is Nothing Then
                    mensagem &= "Obra_FvsUnEst,"
                End If
                If objFVSUnidadeEstruturaInfo.CodServico_FvsUnEst Is Nothing Then
                    mensagem &= "CodServico_FvsUnEst,"
                End If
                If objFVSUnidadeEstruturaInfo.Sequencia_FvsUnEst Is Nothing Then
                    mensagem &= "Sequencia_FvsUnEst,"
                End If
                If objFVSUnidadeEstruturaInfo.CodItem_FvsUnEst Is Nothing Then
                    mensagem &= "CodItem_FvsUnEst,"
                End If
                If objFVSUnidadeEstruturaInfo.UsrAlt_FvsUnEst Is Nothing Then
                    mensagem &= "UsrAlt_FvsUnEst,"
                End If
                ' DataAlt is a value type, so a missing value is detected by comparing it with the
                ' date CDate produces from this literal instead of with Nothing. A DataAlt equal
                ' to that date is reported as missing.
                If objFVSUnidadeEstruturaInfo.DataAlt_FvsUnEst = CDate("#12:00:00 AM#") Then
                    mensagem &= "DataAlt_FvsUnEst,"
                End If

                ' Example: if Obra and UsrAlt are both Nothing, mensagem is
                ' "Obra_FvsUnEst,UsrAlt_FvsUnEst,", trailing comma included, and that string
                ' becomes the second argument of ExceptionValoresInvalidos.
                If mensagem <> "" Then
                    Throw New ExceptionValoresInvalidos("", mensagem)
                End If

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Informa using .
        ''' </summary>
        ''' <param name="objFVSUnidadeEstruturaInfo">Objeto totalmente carregado
        '''     com os valores a atualizar.</param>
        ''' <remarks>
        ''' </remarks>
        Public Overloads Sub AddNew(ByVal objFVSUnidadeEstruturaInfo As FVSUnidadeEstruturaInfo)
            ' Validation runs before any row is touched, so an invalid Info throws while the
            ' loaded rows are still unchanged.
            Try
                'Valida os campos not null's
                ValidaDados(objFVSUnidadeEstruturaInfo)

                ' With rows loaded, FindByPrimaryKey looks for the Info's key among them. EOF
                ' means no match, so a new row is added; otherwise the found row stays current and
                ' is overwritten below. With no rows loaded the search is skipped. Loaded rows
                ' holding the same seven key values therefore lead to an in-memory update, not a
                ' duplicate row.
                If MyBase.RowCount <> 0 Then
                    MyBase.FindByPrimaryKey(objFVSUnidadeEstruturaInfo)
                    If Me.DefaultView.EOF Then
                        MyBase.AddNew()
                    End If
                Else
                    MyBase.AddNew()
                End If

                ' Non-nullable columns, the key included, are copied unconditionally through the
                ' typed setters, so whatever defaults the Info holds are written too.
                Me.Empresa_FvsUnEst = objFVSUnidadeEstruturaInfo.Empresa_FvsUnEst
                Me.Obra_FvsUnEst = objFVSUnidadeEstruturaInfo.Obra_FvsUnEst
                Me.CodServico_FvsUnEst = objFVSUnidadeEstruturaInfo.CodServico_FvsUnEst
                Me.NumContServ_FvsUnEst = objFVSUnidadeEstruturaInfo.NumContServ_FvsUnEst
                Me.Prod_FvsUnEst = objFVSUnidadeEstruturaInfo.Prod_FvsUnEst
                Me.NumPer_FvsUnEst = objFVSUnidadeEstruturaInfo.NumPer_FvsUnEst
                Me.Sequencia_FvsUnEst = objFVSUnidadeEstruturaInfo.Sequencia_FvsUnEst
                Me.Tipo_FvsUnEst = objFVSUnidadeEstruturaInfo.Tipo_FvsUnEst
                Me.CodItem_FvsUnEst = objFVSUnidadeEstruturaInfo.CodItem_FvsUnEst
                ' Anexos, Origem, UsrAprov and DataAprov are the nullable columns. A null in the
                ' Info becomes SetColumnNull on the current row, so a reused row loses its old
                ' value instead of keeping it.
                If objFVSUnidadeEstruturaInfo.IsColumnNull(objFVSUnidadeEstruturaInfo.ColumnNames().Anexos_FvsUnEst) Then
                    MyBase.SetColumnNull(objFVSUnidadeEstruturaInfo.ColumnNames().Anexos_FvsUnEst)
                Else
                    Me.Anexos_FvsUnEst = objFVSUnidadeEstruturaInfo.Anexos_FvsUnEst
                End If
                Me.UsrAlt_FvsUnEst = objFVSUnidadeEstruturaInfo.UsrAlt_FvsUnEst
                Me.DataAlt_FvsUnEst = objFVSUnidadeEstruturaInfo.DataAlt_FvsUnEst
                If objFVSUnidadeEstruturaInfo.IsColumnNull(objFVSUnidadeEstruturaInfo.ColumnNames().Origem_FvsUnEst) Then
                    MyBase.SetColumnNull(objFVSUnidadeEstruturaInfo.ColumnNames().Origem_FvsUnEst)
                Else
                    Me.Origem_FvsUnEst = objFVSUnidadeEstruturaInfo.Origem_FvsUnEst
                End If
                Me.Aprovada_FvsUnEst = objFVSUnidadeEstruturaInfo.Aprovada_FvsUnEst
                If objFVSUnidadeEstruturaInfo.IsColumnNull(objFVSUnidadeEstruturaInfo.ColumnNames().UsrAprov_FvsUnEst) Then
                    MyBase.SetColumnNull(objFVSUnidadeEstruturaInfo.ColumnNames().UsrAprov_FvsUnEst)
                Else
                    Me.UsrAprov_FvsUnEst = objFVSUnidadeEstruturaInfo.UsrAprov_FvsUnEst
                End If
                If objFVSUnidadeEstruturaInfo.IsColumnNull(objFVSUnidadeEstruturaInfo.ColumnNames().DataAprov_FvsUnEst) Then
                    MyBase.SetColumnNull(objFVSUnidadeEstruturaInfo.ColumnNames().DataAprov_FvsUnEst)
                Else
                    Me.DataAprov_FvsUnEst = objFVSUnidadeEstruturaInfo.DataAprov_FvsUnEst
                End If

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Efetua a inclusão de um novo registro na tabela FVSUNIDADEESTRUTURA.
        ''' </summary>
        ''' <param name="objFVSUnidadeEstruturaInfo">Objeto do tipo FVSUNIDADEESTRUTURAInfo.</param>
        ''' <remarks>
        '''  Cria um insert de todos os elementos da tabela FVSUNIDADEESTRUTURA
        ''' </remarks>
        Public Sub Insert(ByVal objFVSUnidadeEstruturaInfo As FVSUnidadeEstruturaInfo)
            ' Validation failures appear as ExceptionValoresInvalidos before the base Insert runs.
            ' Any other exception is rethrown unchanged.
            Try

                'Valida os campos not null's
                ValidaDados(objFVSUnidadeEstruturaInfo)

                MyBase.Insert(objFVSUnidadeEstruturaInfo)

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Atualiza um registro existente na tabela FVSUNIDADEESTRUTURA.
        ''' </summary>
        ''' <param name="objFVSUnidadeEstruturaInfo">Objeto do tipo FVSUNIDADEESTRUTURAInfo.</param>
        ''' <remarks>
        '''    Realiza o update da tabela de FVSUNIDADEESTRUTURA utilizando como referência
        ''' o id da tabela de tesouraria. Toda coluna que está como nula (IsColumnNull)
        ''' não é atualizada. 
        ''' </remarks>
        ''' 
        Public Sub Alter(ByVal objFVSUnidadeEstruturaInfo As FVSUnidadeEstruturaInfo)
            ' Same validation as Insert, then the whole Info is handed to the base Alter. A
            ' missing required value stops the update before the base class sees it.
            Try

                'Valida os campos not null's
                ValidaDados(objFVSUnidadeEstruturaInfo)

                MyBase.Alter(objFVSUnidadeEstruturaInfo)

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds an Info holding only the seven key values and passes it to the Info overload, so
        ''' both delete paths end in the same base call. The arguments follow the alphabetical order
        ''' of GetPrimaryKeyFields, as in LoadByPrimaryKey.
        ''' </summary>
        Public Sub Delete(ByVal CodServico_FvsUnEst As String, ByVal Empresa_FvsUnEst As Int16, ByVal NumContServ_FvsUnEst As Int32, ByVal NumPer_FvsUnEst As Int32, ByVal Obra_FvsUnEst As String, ByVal Prod_FvsUnEst As Int32, ByVal Sequencia_FvsUnEst As String)
            Try

                ValidaDELETE(CodServico_FvsUnEst, Empresa_FvsUnEst, NumContServ_FvsUnEst, NumPer_FvsUnEst, Obra_FvsUnEst, Prod_FvsUnEst, Sequencia_FvsUnEst)

                ' Only the key members are set here; every other member keeps the value a new Info
                ' starts with.
                Dim objFVSUnidadeEstruturaInfo As New FVSUnidadeEstruturaInfo
                objFVSUnidadeEstruturaInfo.Empresa_FvsUnEst = Empresa_FvsUnEst
                objFVSUnidadeEstruturaInfo.Obra_FvsUnEst = Obra_FvsUnEst
                objFVSUnidadeEstruturaInfo.CodServico_FvsUnEst = CodServico_FvsUnEst
                objFVSUnidadeEstruturaInfo.NumContServ_FvsUnEst = NumContServ_FvsUnEst
                objFVSUnidadeEstruturaInfo.Prod_FvsUnEst = Prod_FvsUnEst
                objFVSUnidadeEstruturaInfo.NumPer_FvsUnEst = NumPer_FvsUnEst
                objFVSUnidadeEstruturaInfo.Sequencia_FvsUnEst = Sequencia_FvsUnEst
                Delete(objFVSUnidadeEstruturaInfo)

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Deletes through the base class, then removes the same row from the rows this entity has
        ''' loaded, so later reads of the view no longer show it.
        ''' </summary>
        Public Sub Delete(ByVal objFVSUnidadeEstruturaInfo As FVSUnidadeEstruturaInfo)
            Dim objFVSUnidadeEstrutura As New FVSUnidadeEstrutura
            Try

                'Valida os campos not null's
                ValidaDELETE(objFVSUnidadeEstruturaInfo.CodServico_FvsUnEst, objFVSUnidadeEstruturaInfo.Empresa_FvsUnEst, objFVSUnidadeEstruturaInfo.NumContServ_FvsUnEst, objFVSUnidadeEstruturaInfo.NumPer_FvsUnEst, objFVSUnidadeEstruturaInfo.Obra_FvsUnEst, objFVSUnidadeEstruturaInfo.Prod_FvsUnEst, objFVSUnidadeEstruturaInfo.Sequencia_FvsUnEst)

                ' The base delete runs first. If it throws, control jumps to the Catch and the
                ' in-memory removal below is skipped.
                MyBase.Delete(objFVSUnidadeEstruturaInfo)

                ' With no rows loaded there is nothing to remove, and the search and restore below
                ' are skipped.
                If MyBase.RowCount <> 0 Then
                    MyBase.ArmazenarPosicaoEFiltro()
                    ' FindByPrimaryKey is given a fresh Info carrying only the seven key values,
                    ' the same shape the key-based Delete overload builds.
                    Dim objFVSUnidadeEstruturaInfoTP As New FVSUnidadeEstruturaInfo
                    objFVSUnidadeEstruturaInfoTP.Empresa_FvsUnEst = objFVSUnidadeEstruturaInfo.Empresa_FvsUnEst
                    objFVSUnidadeEstruturaInfoTP.Obra_FvsUnEst = objFVSUnidadeEstruturaInfo.Obra_FvsUnEst
                    objFVSUnidadeEstruturaInfoTP.CodServico_FvsUnEst = objFVSUnidadeEstruturaInfo.CodServico_FvsUnEst
                    objFVSUnidadeEstruturaInfoTP.NumContServ_FvsUnEst = objFVSUnidadeEstruturaInfo.NumContServ_FvsUnEst
                    objFVSUnidadeEstruturaInfoTP.Prod_FvsUnEst = objFVSUnidadeEstruturaInfo.Prod_FvsUnEst
                    objFVSUnidadeEstruturaInfoTP.NumPer_FvsUnEst = objFVSUnidadeEstruturaInfo.NumPer_FvsUnEst
                    objFVSUnidadeEstruturaInfoTP.Sequencia_FvsUnEst = objFVSUnidadeEstruturaInfo.Sequencia_FvsUnEst

                    ' FindByPrimaryKey leaves the view at EOF when no loaded row matches, which
                    ' AddNew also relies on. Only a match is deleted, and adAffectCurrent limits
                    ' both the delete and AcceptChanges to that one row.
                    MyBase.FindByPrimaryKey(objFVSUnidadeEstruturaInfoTP)
                    If Not Me.DefaultView.EOF Then
                        Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                        Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                    End If
                    ' Pairs with the ArmazenarPosicaoEFiltro call above and runs whether or not a
                    ' row was found. An exception raised between the two calls skips it.
                    MyBase.RestaurarPosicaoFiltro()
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Function GetInfoData() As FVSUnidadeEstruturaInfo

            Dim objFVSUnidadeEstruturaInfo As New FVSUnidadeEstruturaInfo

            ' Fields are copied unless the view is at BOF or EOF, which is the case when no row
            ' is current. Then an info object with default values is returned.
            If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

                ' The non-nullable columns are read through the typed getters with no null check.
                ' A null in one of them yields whatever those getters return for null.
                objFVSUnidadeEstruturaInfo.Empresa_FvsUnEst = Me.Empresa_FvsUnEst
                objFVSUnidadeEstruturaInfo.Obra_FvsUnEst = Me.Obra_FvsUnEst
                objFVSUnidadeEstruturaInfo.CodServico_FvsUnEst = Me.CodServico_FvsUnEst
                objFVSUnidadeEstruturaInfo.NumContServ_FvsUnEst = Me.NumContServ_FvsUnEst
                objFVSUnidadeEstruturaInfo.Prod_FvsUnEst = Me.Prod_FvsUnEst
                objFVSUnidadeEstruturaInfo.NumPer_FvsUnEst = Me.NumPer_FvsUnEst
                objFVSUnidadeEstruturaInfo.Sequencia_FvsUnEst = Me.Sequencia_FvsUnEst
                objFVSUnidadeEstruturaInfo.Tipo_FvsUnEst = Me.Tipo_FvsUnEst
                objFVSUnidadeEstruturaInfo.CodItem_FvsUnEst = Me.CodItem_FvsUnEst
                ' The nullable columns are copied only when they are not null; otherwise the Info
                ' keeps the value it was created with.
                If Not MyBase.IsColumnNull(ColumnNames.Anexos_FvsUnEst) Then
                    objFVSUnidadeEstruturaInfo.Anexos_FvsUnEst = Me.Anexos_FvsUnEst
                End If
                objFVSUnidadeEstruturaInfo.UsrAlt_FvsUnEst = Me.UsrAlt_FvsUnEst
                objFVSUnidadeEstruturaInfo.DataAlt_FvsUnEst = Me.DataAlt_FvsUnEst
                If Not MyBase.IsColumnNull(ColumnNames.Origem_FvsUnEst) Then
                    objFVSUnidadeEstruturaInfo.Origem_FvsUnEst = Me.Origem_FvsUnEst
                End If
                objFVSUnidadeEstruturaInfo.Aprovada_FvsUnEst = Me.Aprovada_FvsUnEst
                If Not MyBase.IsColumnNull(ColumnNames.UsrAprov_FvsUnEst) Then
                    objFVSUnidadeEstruturaInfo.UsrAprov_FvsUnEst = Me.UsrAprov_FvsUnEst
                End If
                If Not MyBase.IsColumnNull(ColumnNames.DataAprov_FvsUnEst) Then
                    objFVSUnidadeEstruturaInfo.DataAprov_FvsUnEst = Me.DataAprov_FvsUnEst
                End If

            End If

            ' The result is never Nothing, even when no row is current.
            GetInfoData = objFVSUnidadeEstruturaInfo

        End Function

    End Class
