' Maps the AcordoCorporativoServicos table onto an entity built on SqlClientEntity, giving each of
' its ten columns a typed property, a string property and query helpers. Loads run SELECT text
' against QuerySource, with the Num_acs value passed through a parameter list. Inserts, updates
' and deletes are built here as ADO Command objects whose parameters come from the nested
' Parameters class, and Num_acs is appended last so the insert can return the identity through it.
' The Where, Aggregate and Joins properties create their helper objects on first read, and those
' helpers register conditions on the base Query. AddNew, Insert, Alter and Delete validate an
' AcordoCorporativoServicosInfo and copy or pass its values to the base class, and GetInfoData
' copies the current row back into a new info.
Imports System.Collections.Specialized
Imports System.Data.SqlTypes
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Abstract entity for one table. Everything that names the table reads Me.QuerySource, so the SQL
''' text, the where registration and the join conditions all follow the value set in the
''' constructor.
''' </summary>
Public MustInherit Class _AcordoCorporativoServicos
	Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Every typed property accessor passes the matching slot to
    ''' MyBase.GetField together with the column name. All slots start as Nothing.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New() 
        ' This name is used as the table in LoadAll, LoadByPrimaryKey, the insert and delete
        ' texts, and as the source passed with every where condition from TearOffWhereParameter.
        Me.QuerySource = "AcordoCorporativoServicos"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
	End Sub

	
    ''' <summary>
    ''' Reads the whole table with no filter. The parameter list is passed as Nothing because the
    ''' text has no markers to bind.
    ''' </summary>
    Public Function LoadAll() As Boolean
    
        Dim listaParametros As ListDictionary = Nothing
        
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)
        
    End Function

    ''' <summary>
    ''' Loads the row or rows whose Num_acs equals the argument. The value reaches the server only
    ''' through listaParametros and not as literal text in the SQL.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey( ByVal Num_acs As Integer) As Boolean

        Dim listaParametros As ListDictionary = New ListDictionary()
        Dim WherePrimaryKey as String = ""
        
        
        ' The key of this entry is the Parameter object built by Parameters.Num_acs, and the
        ' argument is its value.
        listaParametros.Add(_AcordoCorporativoServicos.Parameters.Num_acs, Num_acs)
        
        ' The SQL starts with the declaration text that UAUADODBUtil builds from the parameter
        ' list. The SELECT is appended after it, so the declarations come first in the batch.
        Dim SQL as String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

        ' WherePrimaryKey is still the empty string here, so this line ends the text at "WHERE ".
        ' The condition itself is added only by the concatenation in the Return statement below.
        SQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + WherePrimaryKey

        WherePrimaryKey = GetWherePrimaryKey()
        
        ' The primary key condition is appended here. It comes from GetWherePrimaryKey, which
        ' works from the key named in GetPrimaryKeyFields, Num_acs.
        Return MyBase.LoadFromSql(SQL + WherePrimaryKey, listaParametros, CommandTypeEnum.adCmdText)

    End Function

    #Region "Column Names (Com)"

    Dim colNamesCom As AcordoCorporativoServicosColumnNames
    ''' <summary>
    ''' Creates the COM-visible column-name object on first call and returns that same instance on
    ''' every later call. COM clients can use it where the Const members of ColumnNames cannot be
    ''' reached.
    ''' </summary>
    Public Function ColumnNamesCOM() As AcordoCorporativoServicosColumnNames
        If colNamesCom Is Nothing Then colNamesCom = New AcordoCorporativoServicosColumnNames
        Return colNamesCom
    End Function
    #End Region

    #Region "Properties" 
    
        ''' <summary>
        ''' Each typed property reads or writes the current row through the base class. It hands
        ''' GetField both the cached Field slot and the column name, and it converts with the
        ''' Get/Set helper that matches the property type.
        ''' </summary>
        Public Overridable Property Num_acs As Integer
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.Num_acs, ColumnNames.Num_acs))
            End Get
            Set(ByVal Value As Integer)
                MyBase.SetInteger(MyBase.GetField(fields.Num_acs, ColumnNames.Num_acs), Value)
            End Set
        End Property
    
        Public Overridable Property NumAc_acs As Integer
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.NumAc_acs, ColumnNames.NumAc_acs))
            End Get
            Set(ByVal Value As Integer)
                MyBase.SetInteger(MyBase.GetField(fields.NumAc_acs, ColumnNames.NumAc_acs), Value)
            End Set
        End Property
    
        Public Overridable Property CodServ_acs As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.CodServ_acs, ColumnNames.CodServ_acs))
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(MyBase.GetField(fields.CodServ_acs, ColumnNames.CodServ_acs), Value)
            End Set
        End Property
    
        Public Overridable Property Preco_acs As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.Preco_acs, ColumnNames.Preco_acs))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.Preco_acs, ColumnNames.Preco_acs), Value)
            End Set
        End Property
    
        Public Overridable Property DiasEntrega_acs As Integer
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.DiasEntrega_acs, ColumnNames.DiasEntrega_acs))
            End Get
            Set(ByVal Value As Integer)
                MyBase.SetInteger(MyBase.GetField(fields.DiasEntrega_acs, ColumnNames.DiasEntrega_acs), Value)
            End Set
        End Property
    
        Public Overridable Property QtdeMinima_acs As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.QtdeMinima_acs, ColumnNames.QtdeMinima_acs))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.QtdeMinima_acs, ColumnNames.QtdeMinima_acs), Value)
            End Set
        End Property
    
        ''' <summary>
        ''' Stored as a Byte, so a value written through this property is limited to 0 through 255.
        ''' The matching parameter is declared as TinyInt.
        ''' </summary>
        Public Overridable Property TipoFrete_acs As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.TipoFrete_acs, ColumnNames.TipoFrete_acs))
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.TipoFrete_acs, ColumnNames.TipoFrete_acs), Value)
            End Set
        End Property
    
        Public Overridable Property Observacao_acs As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.Observacao_acs, ColumnNames.Observacao_acs))
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(MyBase.GetField(fields.Observacao_acs, ColumnNames.Observacao_acs), Value)
            End Set
        End Property
    
        Public Overridable Property Unid_acs As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.Unid_acs, ColumnNames.Unid_acs))
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(MyBase.GetField(fields.Unid_acs, ColumnNames.Unid_acs), Value)
            End Set
        End Property
    
        Public Overridable Property Multiplo_acs As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.Multiplo_acs, ColumnNames.Multiplo_acs))
            End Get
            Set(ByVal Value As Double)
                MyBase.SetDouble(MyBase.GetField(fields.Multiplo_acs, ColumnNames.Multiplo_acs), Value)
            End Set
        End Property
    
    #End Region  
    
    #Region "String Properties" 

        ''' <summary>
        ''' The s_ properties expose each column as text. A NULL column reads as String.Empty, and
        ''' any other value is formatted by the base AsString helper for that type.
        ''' </summary>
        Public Overridable Property s_Num_acs As String
            Get
                If Me.IsColumnNull(ColumnNames.Num_acs) Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_acs, ColumnNames.Num_acs))
                End If
            End Get
            Set(ByVal Value As String)
                ' In VB the = operator treats Nothing as equal to String.Empty, so assigning
                ' either "" or Nothing stores NULL. Any other text is parsed by SetIntegerAsString
                ' and then written through the typed Num_acs property.
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.Num_acs)
                Else
                    Me.Num_acs = MyBase.SetIntegerAsString(Value)
                End If
            End Set
        End Property

        Public Overridable Property s_NumAc_acs As String
            Get
                If Me.IsColumnNull(ColumnNames.NumAc_acs) Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumAc_acs, ColumnNames.NumAc_acs))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.NumAc_acs)
                Else
                    Me.NumAc_acs = MyBase.SetIntegerAsString(Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' For text columns this mapping means an empty string is never stored. Assigning "" sets
        ''' NULL, and reading NULL returns "", so the two cannot be told apart through
        ''' s_CodServ_acs.
        ''' </summary>
        Public Overridable Property s_CodServ_acs As String
            Get
                If Me.IsColumnNull(ColumnNames.CodServ_acs) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.CodServ_acs, ColumnNames.CodServ_acs))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.CodServ_acs)
                Else
                    Me.CodServ_acs = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property

        Public Overridable Property s_Preco_acs As String
            Get
                If Me.IsColumnNull(ColumnNames.Preco_acs) Then
                    Return String.Empty
                Else
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Preco_acs, ColumnNames.Preco_acs))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.Preco_acs)
                Else
                    Me.Preco_acs = MyBase.SetDoubleAsString(Value)
                End If
            End Set
        End Property

        Public Overridable Property s_DiasEntrega_acs As String
            Get
                If Me.IsColumnNull(ColumnNames.DiasEntrega_acs) Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.DiasEntrega_acs, ColumnNames.DiasEntrega_acs))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.DiasEntrega_acs)
                Else
                    Me.DiasEntrega_acs = MyBase.SetIntegerAsString(Value)
                End If
            End Set
        End Property

        Public Overridable Property s_QtdeMinima_acs As String
            Get
                If Me.IsColumnNull(ColumnNames.QtdeMinima_acs) Then
                    Return String.Empty
                Else
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeMinima_acs, ColumnNames.QtdeMinima_acs))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.QtdeMinima_acs)
                Else
                    Me.QtdeMinima_acs = MyBase.SetDoubleAsString(Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Non-empty text is parsed by SetByteAsString and assigned to the Byte property, so the
        ''' text has to describe a value that fits in a Byte.
        ''' </summary>
        Public Overridable Property s_TipoFrete_acs As String
            Get
                If Me.IsColumnNull(ColumnNames.TipoFrete_acs) Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoFrete_acs, ColumnNames.TipoFrete_acs))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.TipoFrete_acs)
                Else
                    Me.TipoFrete_acs = MyBase.SetByteAsString(Value)
                End If
            End Set
        End Property

        Public Overridable Property s_Observacao_acs As String
            Get
                If Me.IsColumnNull(ColumnNames.Observacao_acs) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.Observacao_acs, ColumnNames.Observacao_acs))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.Observacao_acs)
                Else
                    Me.Observacao_acs = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property

        Public Overridable Property s_Unid_acs As String
            Get
                If Me.IsColumnNull(ColumnNames.Unid_acs) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.Unid_acs, ColumnNames.Unid_acs))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.Unid_acs)
                Else
                    Me.Unid_acs = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property

        Public Overridable Property s_Multiplo_acs As String
            Get
                If Me.IsColumnNull(ColumnNames.Multiplo_acs) Then
                    Return String.Empty
                Else
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Multiplo_acs, ColumnNames.Multiplo_acs))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull(ColumnNames.Multiplo_acs)
                Else
                    Me.Multiplo_acs = MyBase.SetDoubleAsString(Value)
                End If
            End Set
        End Property

    #End Region  

    #Region "Where Clause"
    Dim _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Built once per entity on first read and then reused. Conditions therefore accumulate on the
    ''' same WhereClause until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    Dim _aggregateClause As AggregateClause = Nothing
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Dim _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' On first read a JoinsProxy is created and handed to the base Query through SetJoins. Joins
    ''' added through this proxy are the ones the query sees.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' This registration happens only once, inside the Nothing check. Later reads
                ' return the same proxy without registering it again.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property
    
    #End Region

    #Region "Overrides"

    ''' <summary>
    ''' Builds the INSERT for every column except Num_acs, which the key and identity overrides
    ''' below name as the identity. One final SELECT then returns the identity value through the
    ''' Num_acs parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New CommandClass()
        Dim col As Parameter
        Dim ColumnsName As StringBuilder = New StringBuilder
        Dim ColumnsValue As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' Walks the parameters in the order CreateParameters appended them. Each parameter except
        ' Num_acs adds a bracketed column name with the "@" removed and one "?" marker, so the
        ' column list and the marker list line up by position.
        For Each col In cmd.Parameters
            If col.Name <> Parameters.Num_acs.Name Then
                ColumnsName.Append("[" + col.Name.Replace("@", "") + "],")
                ColumnsValue.Append("?,")
            End If
        Next

        Dim p As New ParameterClass()
        ' Takes the Num_acs parameter already in the command's collection. CreateParameters
        ' appended it last, so it binds to the last "?" in the text, the one that receives
        ' SCOPE_IDENTITY().
        p = cmd.Parameters(Parameters.Num_acs.Name)
        ' Setting output direction lets the value that the final SELECT assigns to this marker be
        ' read back after the command runs.
        p.Direction = ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma. With the nine non-key columns the text
        ' becomes INSERT INTO [AcordoCorporativoServicos] ([NumAc_acs],...,[Multiplo_acs]) VALUES
        ' (?,?,?,?,?,?,?,?,?) SELECT ? = SCOPE_IDENTITY(). The trim needs at least one non-key
        ' parameter, or the length passed would be -1.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", 
            Me.QuerySource, ColumnsName.ToString(0,ColumnsName.Length-1), ColumnsValue.ToString(0,ColumnsValue.Length-1), "?")

        Return cmd

    End Function

    ''' <summary>
    ''' The update uses the same parameter set and order as the insert, with Num_acs last. The
    ''' statement text comes from the base GetSQLUpdate, built from that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
    
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)   

        Return cmd     

    End Function

    ''' <summary>
    ''' The delete binds only Num_acs. The text is the parameter declaration prefix from
    ''' UAUADODBUtil followed by a DELETE filtered by the primary key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
    
        Dim WhereClause As New StringBuilder
        
        Dim cmd As Command = New CommandClass
        
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' This is the only parameter appended, so the primary key condition from
        ' GetWherePrimaryKey has to refer to Num_acs alone, which matches GetPrimaryKeyFields.
        cmd.Parameters.Append(Parameters.Num_acs)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Appends one fresh parameter per column, and the order matters. GetInsertCommand relies on
    ''' Num_acs coming after the nine other columns, and GetUpdateCommand receives the parameters in
    ''' this same order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
    
        cmd.Parameters.Append(Parameters.NumAc_acs)

        cmd.Parameters.Append(Parameters.CodServ_acs)

        cmd.Parameters.Append(Parameters.Preco_acs)

        cmd.Parameters.Append(Parameters.DiasEntrega_acs)

        cmd.Parameters.Append(Parameters.QtdeMinima_acs)

        cmd.Parameters.Append(Parameters.TipoFrete_acs)

        cmd.Parameters.Append(Parameters.Observacao_acs)

        cmd.Parameters.Append(Parameters.Unid_acs)

        cmd.Parameters.Append(Parameters.Multiplo_acs)

        ' Must stay last. Moving it would shift which "?" in the insert text binds to the output
        ' parameter.
        cmd.Parameters.Append(Parameters.Num_acs)

    End Sub

    ''' <summary>
    ''' Num_acs is the only key column. The base class uses this list for primary key lookups, and
    ''' the delete command binds only this column.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"Num_acs"}

    End Function

    ''' <summary>
    ''' The same column is named as the identity, which is why GetInsertCommand leaves it out of the
    ''' column list and reads it back from SCOPE_IDENTITY().
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String 
        Return "Num_acs"  
    End Function

    Public Sub Item(Index As Integer)
    
    
        ' Any index at or beyond RowCount steps RowCount - 1 times from the first row. Index
        ' 0 or below stays on the first row.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' With RowCount 10 the loop runs i = 0 to 8, nine MoveNext calls, so the cursor ends
            ' on the tenth and last row. With RowCount 0 and Index 0 this branch is also taken,
            ' the loop runs zero times, and only Rewind happens.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next    
            
        ElseIf Index <= 0 Then
            Me.Rewind()
        
        Else
            Me.Rewind()     
            ' The index is zero-based. Index 3 runs i = 0 to 2, three MoveNext calls after Rewind,
            ' so the cursor ends on the fourth row.
            For i = 0 To Index - 1
                Me.MoveNext()
            Next    
        End If

    End Sub 

    #End Region

    #Region "Parameters"

    ''' <summary>
    ''' Every property here calls UAUADODBUtil.CriaADODBAParameter on each read and keeps nothing.
    ''' The name is the column name with an "@" prefix, and that is why other code strips "@" to get
    ''' back the column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters 
    
    
    
        ''' <summary>
        ''' Integer columns pass SqlDbType.Int with size 0. Text columns pass their length instead:
        ''' 10 for CodServ_acs, 500 for Observacao_acs and 5 for Unid_acs.
        ''' </summary>
        Public Shared ReadOnly Property Num_acs As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_acs", SqlDbType.Int, 0)
            End Get
        End Property
    
    
    
        Public Shared ReadOnly Property NumAc_acs As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumAc_acs", SqlDbType.Int, 0)
            End Get
        End Property
    
    
    
        Public Shared ReadOnly Property CodServ_acs As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodServ_acs", SqlDbType.VarChar, 10)
            End Get
        End Property
    
    
    
        Public Shared ReadOnly Property Preco_acs As Parameter
            Get
                ' The Double columns use the overload that takes ADO DataTypeEnum.adDouble and two
                ' numbers, 18 and 6, rather than a SqlDbType and one size.
                Return UAUADODBUtil.CriaADODBAParameter("@Preco_acs", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
    
    
        Public Shared ReadOnly Property DiasEntrega_acs As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DiasEntrega_acs", SqlDbType.Int, 0)
            End Get
        End Property
    
    
    
        Public Shared ReadOnly Property QtdeMinima_acs As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeMinima_acs", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
    
    
        Public Shared ReadOnly Property TipoFrete_acs As Parameter
            Get
                ' TinyInt matches the Byte type of the TipoFrete_acs property.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoFrete_acs", SqlDbType.TinyInt, 0)
            End Get
        End Property
    
    
    
        Public Shared ReadOnly Property Observacao_acs As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Observacao_acs", SqlDbType.VarChar, 500)
            End Get
        End Property
    
    
    
        Public Shared ReadOnly Property Unid_acs As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Unid_acs", SqlDbType.VarChar, 5)
            End Get
        End Property
    
    
    
        Public Shared ReadOnly Property Multiplo_acs As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Multiplo_acs", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
    End Class
    #End Region

    #Region "ColumnNames"

    ''' <summary>
    ''' COM-visible copy of the column names, with each one exposed as an instance property. Its
    ''' strings are the same as the Const values in ColumnNames.
    ''' </summary>
    <ComClass()> _
    Public Class  AcordoCorporativoServicosColumnNames
		
			Public ReadOnly Property Num_acs As String
				Get
					Return "Num_acs"
				End Get
			End Property
		
			Public ReadOnly Property NumAc_acs As String
				Get
					Return "NumAc_acs"
				End Get
			End Property
		
			Public ReadOnly Property CodServ_acs As String
				Get
					Return "CodServ_acs"
				End Get
			End Property
		
			Public ReadOnly Property Preco_acs As String
				Get
					Return "Preco_acs"
				End Get
			End Property
		
			Public ReadOnly Property DiasEntrega_acs As String
				Get
					Return "DiasEntrega_acs"
				End Get
			End Property
		
			Public ReadOnly Property QtdeMinima_acs As String
				Get
					Return "QtdeMinima_acs"
				End Get
			End Property
		
			Public ReadOnly Property TipoFrete_acs As String
				Get
					Return "TipoFrete_acs"
				End Get
			End Property
		
			Public ReadOnly Property Observacao_acs As String
				Get
					Return "Observacao_acs"
				End Get
			End Property
		
			Public ReadOnly Property Unid_acs As String
				Get
					Return "Unid_acs"
				End Get
			End Property
		
			Public ReadOnly Property Multiplo_acs As String
				Get
					Return "Multiplo_acs"
				End Get
			End Property
		
    End Class    
    ''' <summary>
    ''' Compile-time column names used throughout this class for GetField, IsColumnNull,
    ''' SetColumnNull and the where and aggregate parameters. Each value matches the parameter name
    ''' with its "@" removed.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        
        Public Const Num_acs As String = "Num_acs"
        Public Const NumAc_acs As String = "NumAc_acs"
        Public Const CodServ_acs As String = "CodServ_acs"
        Public Const Preco_acs As String = "Preco_acs"
        Public Const DiasEntrega_acs As String = "DiasEntrega_acs"
        Public Const QtdeMinima_acs As String = "QtdeMinima_acs"
        Public Const TipoFrete_acs As String = "TipoFrete_acs"
        Public Const Observacao_acs As String = "Observacao_acs"
        Public Const Unid_acs As String = "Unid_acs"
        Public Const Multiplo_acs As String = "Multiplo_acs"
        
    End Class

    #End Region

    #Region "Fields"
    ''' <summary>
    ''' Plain holder for one Field per column. It is private to this entity and reached only through
    ''' the fields member, which the typed property accessors pass to GetField.
    ''' </summary>
    Private Class MyFields

        Private _Num_acs As Field
        Private _NumAc_acs As Field
        Private _CodServ_acs As Field
        Private _Preco_acs As Field
        Private _DiasEntrega_acs As Field
        Private _QtdeMinima_acs As Field
        Private _TipoFrete_acs As Field
        Private _Observacao_acs As Field
        Private _Unid_acs As Field
        Private _Multiplo_acs As Field

        Public Property Num_acs As Field
            Get
                Return _Num_acs
            End Get
            Set(ByVal Value As Field)
                _Num_acs = Value
            End Set
        End Property

        Public Property NumAc_acs As Field
            Get
                Return _NumAc_acs
            End Get
            Set(ByVal Value As Field)
                _NumAc_acs = Value
            End Set
        End Property

        Public Property CodServ_acs As Field
            Get
                Return _CodServ_acs
            End Get
            Set(ByVal Value As Field)
                _CodServ_acs = Value
            End Set
        End Property

        Public Property Preco_acs As Field
            Get
                Return _Preco_acs
            End Get
            Set(ByVal Value As Field)
                _Preco_acs = Value
            End Set
        End Property

        Public Property DiasEntrega_acs As Field
            Get
                Return _DiasEntrega_acs
            End Get
            Set(ByVal Value As Field)
                _DiasEntrega_acs = Value
            End Set
        End Property

        Public Property QtdeMinima_acs As Field
            Get
                Return _QtdeMinima_acs
            End Get
            Set(ByVal Value As Field)
                _QtdeMinima_acs = Value
            End Set
        End Property

        Public Property TipoFrete_acs As Field
            Get
                Return _TipoFrete_acs
            End Get
            Set(ByVal Value As Field)
                _TipoFrete_acs = Value
            End Set
        End Property

        Public Property Observacao_acs As Field
            Get
                Return _Observacao_acs
            End Get
            Set(ByVal Value As Field)
                _Observacao_acs = Value
            End Set
        End Property

        Public Property Unid_acs As Field
            Get
                Return _Unid_acs
            End Get
            Set(ByVal Value As Field)
                _Unid_acs = Value
            End Set
        End Property

        Public Property Multiplo_acs As Field
            Get
                Return _Multiplo_acs
            End Get
            Set(ByVal Value As Field)
                _Multiplo_acs = Value
            End Set
        End Property

    End Class
    #End Region

    #Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for this entity. Each per-column property here caches the first
    ''' condition it gets from TearOff, so repeated reads of, for example, Where.Preco_acs return
    ''' the same WhereParameter and add no new one.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get           
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property
            
        ''' <summary>
        ''' Without the cache, each read would go through TearOff and register another condition on
        ''' the query. With the cache there is one condition per column until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_acs() As WhereParameter
            Get                
                If _Num_acs_W Is Nothing Then
                    _Num_acs_W = TearOff.Num_acs
                End If

                Return _Num_acs_W
            End Get
        End Property

        Public ReadOnly Property NumAc_acs() As WhereParameter
            Get                
                If _NumAc_acs_W Is Nothing Then
                    _NumAc_acs_W = TearOff.NumAc_acs
                End If

                Return _NumAc_acs_W
            End Get
        End Property

        Public ReadOnly Property CodServ_acs() As WhereParameter
            Get                
                If _CodServ_acs_W Is Nothing Then
                    _CodServ_acs_W = TearOff.CodServ_acs
                End If

                Return _CodServ_acs_W
            End Get
        End Property

        Public ReadOnly Property Preco_acs() As WhereParameter
            Get                
                If _Preco_acs_W Is Nothing Then
                    _Preco_acs_W = TearOff.Preco_acs
                End If

                Return _Preco_acs_W
            End Get
        End Property

        Public ReadOnly Property DiasEntrega_acs() As WhereParameter
            Get                
                If _DiasEntrega_acs_W Is Nothing Then
                    _DiasEntrega_acs_W = TearOff.DiasEntrega_acs
                End If

                Return _DiasEntrega_acs_W
            End Get
        End Property

        Public ReadOnly Property QtdeMinima_acs() As WhereParameter
            Get                
                If _QtdeMinima_acs_W Is Nothing Then
                    _QtdeMinima_acs_W = TearOff.QtdeMinima_acs
                End If

                Return _QtdeMinima_acs_W
            End Get
        End Property

        Public ReadOnly Property TipoFrete_acs() As WhereParameter
            Get                
                If _TipoFrete_acs_W Is Nothing Then
                    _TipoFrete_acs_W = TearOff.TipoFrete_acs
                End If

                Return _TipoFrete_acs_W
            End Get
        End Property

        Public ReadOnly Property Observacao_acs() As WhereParameter
            Get                
                If _Observacao_acs_W Is Nothing Then
                    _Observacao_acs_W = TearOff.Observacao_acs
                End If

                Return _Observacao_acs_W
            End Get
        End Property

        Public ReadOnly Property Unid_acs() As WhereParameter
            Get                
                If _Unid_acs_W Is Nothing Then
                    _Unid_acs_W = TearOff.Unid_acs
                End If

                Return _Unid_acs_W
            End Get
        End Property

        Public ReadOnly Property Multiplo_acs() As WhereParameter
            Get                
                If _Multiplo_acs_W Is Nothing Then
                    _Multiplo_acs_W = TearOff.Multiplo_acs
                End If

                Return _Multiplo_acs_W
            End Get
        End Property


        Private _Num_acs_W As WhereParameter = Nothing
        Private _NumAc_acs_W As WhereParameter = Nothing
        Private _CodServ_acs_W As WhereParameter = Nothing
        Private _Preco_acs_W As WhereParameter = Nothing
        Private _DiasEntrega_acs_W As WhereParameter = Nothing
        Private _QtdeMinima_acs_W As WhereParameter = Nothing
        Private _TipoFrete_acs_W As WhereParameter = Nothing
        Private _Observacao_acs_W As WhereParameter = Nothing
        Private _Unid_acs_W As WhereParameter = Nothing
        Private _Multiplo_acs_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and flushes the query's where list together. Flushing alone
        ''' would leave cached parameters that are no longer registered. Clearing alone would leave
        ''' the old conditions on the query.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Num_acs_W = Nothing
        _NumAc_acs_W = Nothing
        _CodServ_acs_W = Nothing
        _Preco_acs_W = Nothing
        _DiasEntrega_acs_W = Nothing
        _QtdeMinima_acs_W = Nothing
        _TipoFrete_acs_W = Nothing
        _Observacao_acs_W = Nothing
        _Unid_acs_W = Nothing
        _Multiplo_acs_W = Nothing
            ' Reaches the Query of the entity passed to the WhereClause constructor, which is the
            ' entity that created this clause.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Each read of one of these properties creates a new WhereParameter and registers it, with
        ''' no caching. Reading the same column twice here therefore adds two conditions on it,
        ''' which the cached properties of WhereClause avoid.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

        
            Public ReadOnly Property Num_acs() As WhereParameter
                Get
                    ' The condition starts with the Equal operand, the column name and a fresh
                    ' Parameter for that column. It is registered under the entity's QuerySource
                    ' before being returned, so the caller may still change it afterwards.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_acs, Parameters.Num_acs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAc_acs() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAc_acs, Parameters.NumAc_acs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodServ_acs() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodServ_acs, Parameters.CodServ_acs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Preco_acs() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Preco_acs, Parameters.Preco_acs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasEntrega_acs() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DiasEntrega_acs, Parameters.DiasEntrega_acs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeMinima_acs() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeMinima_acs, Parameters.QtdeMinima_acs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoFrete_acs() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoFrete_acs, Parameters.TipoFrete_acs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_acs() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Observacao_acs, Parameters.Observacao_acs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Unid_acs() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Unid_acs, Parameters.Unid_acs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Multiplo_acs() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Multiplo_acs, Parameters.Multiplo_acs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
    End Class
    
    #End Region  

    #Region "Aggregate Clause"
    ''' <summary>
    ''' Same caching pattern as WhereClause, applied to aggregate parameters. The first read per
    ''' column registers one AggregateParameter and later reads reuse it until AggregateClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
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

    
        Public ReadOnly Property Num_acs() As AggregateParameter
            Get
                If _Num_acs_W Is Nothing Then
                    _Num_acs_W = TearOff.Num_acs
                End If
                Return _Num_acs_W
            End Get
        End Property

        Public ReadOnly Property NumAc_acs() As AggregateParameter
            Get
                If _NumAc_acs_W Is Nothing Then
                    _NumAc_acs_W = TearOff.NumAc_acs
                End If
                Return _NumAc_acs_W
            End Get
        End Property

        Public ReadOnly Property CodServ_acs() As AggregateParameter
            Get
                If _CodServ_acs_W Is Nothing Then
                    _CodServ_acs_W = TearOff.CodServ_acs
                End If
                Return _CodServ_acs_W
            End Get
        End Property

        Public ReadOnly Property Preco_acs() As AggregateParameter
            Get
                If _Preco_acs_W Is Nothing Then
                    _Preco_acs_W = TearOff.Preco_acs
                End If
                Return _Preco_acs_W
            End Get
        End Property

        Public ReadOnly Property DiasEntrega_acs() As AggregateParameter
            Get
                If _DiasEntrega_acs_W Is Nothing Then
                    _DiasEntrega_acs_W = TearOff.DiasEntrega_acs
                End If
                Return _DiasEntrega_acs_W
            End Get
        End Property

        Public ReadOnly Property QtdeMinima_acs() As AggregateParameter
            Get
                If _QtdeMinima_acs_W Is Nothing Then
                    _QtdeMinima_acs_W = TearOff.QtdeMinima_acs
                End If
                Return _QtdeMinima_acs_W
            End Get
        End Property

        Public ReadOnly Property TipoFrete_acs() As AggregateParameter
            Get
                If _TipoFrete_acs_W Is Nothing Then
                    _TipoFrete_acs_W = TearOff.TipoFrete_acs
                End If
                Return _TipoFrete_acs_W
            End Get
        End Property

        Public ReadOnly Property Observacao_acs() As AggregateParameter
            Get
                If _Observacao_acs_W Is Nothing Then
                    _Observacao_acs_W = TearOff.Observacao_acs
                End If
                Return _Observacao_acs_W
            End Get
        End Property

        Public ReadOnly Property Unid_acs() As AggregateParameter
            Get
                If _Unid_acs_W Is Nothing Then
                    _Unid_acs_W = TearOff.Unid_acs
                End If
                Return _Unid_acs_W
            End Get
        End Property

        Public ReadOnly Property Multiplo_acs() As AggregateParameter
            Get
                If _Multiplo_acs_W Is Nothing Then
                    _Multiplo_acs_W = TearOff.Multiplo_acs
                End If
                Return _Multiplo_acs_W
            End Get
        End Property

        Private _Num_acs_W As AggregateParameter = Nothing
        Private _NumAc_acs_W As AggregateParameter = Nothing
        Private _CodServ_acs_W As AggregateParameter = Nothing
        Private _Preco_acs_W As AggregateParameter = Nothing
        Private _DiasEntrega_acs_W As AggregateParameter = Nothing
        Private _QtdeMinima_acs_W As AggregateParameter = Nothing
        Private _TipoFrete_acs_W As AggregateParameter = Nothing
        Private _Observacao_acs_W As AggregateParameter = Nothing
        Private _Unid_acs_W As AggregateParameter = Nothing
        Private _Multiplo_acs_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Both steps are needed, as in WhereClauseReset: the cached parameters are cleared so the
        ''' next read registers anew, and FlushAggregateParameters empties the query's own list.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Num_acs_W = Nothing
        _NumAc_acs_W = Nothing
        _CodServ_acs_W = Nothing
        _Preco_acs_W = Nothing
        _DiasEntrega_acs_W = Nothing
        _QtdeMinima_acs_W = Nothing
        _TipoFrete_acs_W = Nothing
        _Observacao_acs_W = Nothing
        _Unid_acs_W = Nothing
        _Multiplo_acs_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Every read creates and registers a new AggregateParameter. Unlike the where tear-off, no
        ''' QuerySource is passed to AddAggregateParameter.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
                Public ReadOnly Property Num_acs() As AggregateParameter
                    Get
                        ' The aggregate is built from the column name and a fresh Parameter for
                        ' that column. No operand or function is set here.
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_acs, Parameters.Num_acs)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property NumAc_acs() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAc_acs, Parameters.NumAc_acs)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property CodServ_acs() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodServ_acs, Parameters.CodServ_acs)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Preco_acs() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Preco_acs, Parameters.Preco_acs)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property DiasEntrega_acs() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DiasEntrega_acs, Parameters.DiasEntrega_acs)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property QtdeMinima_acs() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeMinima_acs, Parameters.QtdeMinima_acs)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property TipoFrete_acs() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoFrete_acs, Parameters.TipoFrete_acs)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Observacao_acs() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Observacao_acs, Parameters.Observacao_acs)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Unid_acs() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Unid_acs, Parameters.Unid_acs)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Multiplo_acs() As AggregateParameter
                    Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Multiplo_acs, Parameters.Multiplo_acs)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
                    End Get
                End Property


            Private _clause as AggregateClause
        End Class
    End Class
    
    #End Region

    #Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter from the query's join list. Conditions live in that JoinParameter's
    ''' JoinConditions dictionary, and the per-column fields below only cache references to entries
    ''' in it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
        
        ''' <summary>
        ''' The tear-off shares the wrapped JoinParameter rather than this JoinClause, so conditions
        ''' it creates are visible to every JoinClause that wraps the same JoinParameter.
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
        ''' Forwards to the JoinParameter. The result column is recorded on the join itself, not on
        ''' this wrapper.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every condition of this join, including those cached in the per-column
        ''' properties here. Those cached fields are also set back to Nothing, so the next read
        ''' registers a new condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_acs_J = Nothing
            Me._NumAc_acs_J = Nothing
            Me._CodServ_acs_J = Nothing
            Me._Preco_acs_J = Nothing
            Me._DiasEntrega_acs_J = Nothing
            Me._QtdeMinima_acs_J = Nothing
            Me._TipoFrete_acs_J = Nothing
            Me._Observacao_acs_J = Nothing
            Me._Unid_acs_J = Nothing
            Me._Multiplo_acs_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds a condition keyed by a column name and returns the existing one if that key is
        ''' already present. On a repeat call the Operand argument is ignored and the first
        ''' condition's operand stays.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim OriginalColumnName As String
            If FromJoinClause Is Nothing Then
                OriginalColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' The key is qualified by the other join's alias. With FromJoinClause aliased X
                ' and ColumnParameter named "@Preco_acs", the key becomes "[X].[Preco_acs]".
                ' Without FromJoinClause it is just "Preco_acs", the same key the tear-off
                ' properties use.
                OriginalColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' Because the tear-off uses bare keys such as "Num_acs", an unqualified call here for
            ' Num_acs finds and returns the condition the tear-off created, and the tear-off finds
            ' one created here.
            If Me._joinparameter.JoinConditions.ContainsKey(OriginalColumnName) Then
                Return Me._joinparameter.JoinConditions.Item(OriginalColumnName)

            Else
                ' Unlike the tear-off conditions, this one passes Nothing as the last argument
                ' instead of the table name "AcordoCorporativoServicos".
                Dim join As JoinCondition = New JoinCondition(OriginalColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(join)
                Return join
            End If
        End Function

		
        ''' <summary>
        ''' Caching the TearOff result keeps one condition per column for the life of this
        ''' JoinClause, or until ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property Num_acs() As JoinCondition
            Get
                If _Num_acs_J  Is Nothing Then
                    _Num_acs_J = TearOff.Num_acs
                End If
                Return _Num_acs_J 
            End Get
        End Property

        Public ReadOnly Property NumAc_acs() As JoinCondition
            Get
                If _NumAc_acs_J  Is Nothing Then
                    _NumAc_acs_J = TearOff.NumAc_acs
                End If
                Return _NumAc_acs_J 
            End Get
        End Property

        Public ReadOnly Property CodServ_acs() As JoinCondition
            Get
                If _CodServ_acs_J  Is Nothing Then
                    _CodServ_acs_J = TearOff.CodServ_acs
                End If
                Return _CodServ_acs_J 
            End Get
        End Property

        Public ReadOnly Property Preco_acs() As JoinCondition
            Get
                If _Preco_acs_J  Is Nothing Then
                    _Preco_acs_J = TearOff.Preco_acs
                End If
                Return _Preco_acs_J 
            End Get
        End Property

        Public ReadOnly Property DiasEntrega_acs() As JoinCondition
            Get
                If _DiasEntrega_acs_J  Is Nothing Then
                    _DiasEntrega_acs_J = TearOff.DiasEntrega_acs
                End If
                Return _DiasEntrega_acs_J 
            End Get
        End Property

        Public ReadOnly Property QtdeMinima_acs() As JoinCondition
            Get
                If _QtdeMinima_acs_J  Is Nothing Then
                    _QtdeMinima_acs_J = TearOff.QtdeMinima_acs
                End If
                Return _QtdeMinima_acs_J 
            End Get
        End Property

        Public ReadOnly Property TipoFrete_acs() As JoinCondition
            Get
                If _TipoFrete_acs_J  Is Nothing Then
                    _TipoFrete_acs_J = TearOff.TipoFrete_acs
                End If
                Return _TipoFrete_acs_J 
            End Get
        End Property

        Public ReadOnly Property Observacao_acs() As JoinCondition
            Get
                If _Observacao_acs_J  Is Nothing Then
                    _Observacao_acs_J = TearOff.Observacao_acs
                End If
                Return _Observacao_acs_J 
            End Get
        End Property

        Public ReadOnly Property Unid_acs() As JoinCondition
            Get
                If _Unid_acs_J  Is Nothing Then
                    _Unid_acs_J = TearOff.Unid_acs
                End If
                Return _Unid_acs_J 
            End Get
        End Property

        Public ReadOnly Property Multiplo_acs() As JoinCondition
            Get
                If _Multiplo_acs_J  Is Nothing Then
                    _Multiplo_acs_J = TearOff.Multiplo_acs
                End If
                Return _Multiplo_acs_J 
            End Get
        End Property

        Private _Num_acs_J as JoinCondition = Nothing
        Private _NumAc_acs_J as JoinCondition = Nothing
        Private _CodServ_acs_J as JoinCondition = Nothing
        Private _Preco_acs_J as JoinCondition = Nothing
        Private _DiasEntrega_acs_J as JoinCondition = Nothing
        Private _QtdeMinima_acs_J as JoinCondition = Nothing
        Private _TipoFrete_acs_J as JoinCondition = Nothing
        Private _Observacao_acs_J as JoinCondition = Nothing
        Private _Unid_acs_J as JoinCondition = Nothing
        Private _Multiplo_acs_J as JoinCondition = Nothing

        Private _joinparameter as JoinParameter
        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' Each property looks up its column name in JoinConditions and creates the condition only
        ''' when the name is absent. Repeated reads return the same JoinCondition even through a new
        ''' wrapper.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)

                Me._clause = clause

            End Sub

                Public ReadOnly Property Num_acs() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        ' The lookup goes by the bare column name, so it also matches a condition
                        ' added through AddJoinCondition with no FromJoinClause.
                        If _clause.JoinConditions.ContainsKey("Num_acs") Then
                            where = _clause.JoinConditions.Item("Num_acs")
                        Else
                            ' New conditions start with the Equal operand and name
                            ' "AcordoCorporativoServicos" as the last argument. The returned
                            ' object can still be changed by the caller after it has been added.
                            where = New JoinCondition("Num_acs", _AcordoCorporativoServicos.Parameters.Num_acs, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoServicos")
                            _clause.AddJoinCondition(where )
                        End If
                        Return where
                    End Get                
                End Property          

                Public ReadOnly Property NumAc_acs() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If _clause.JoinConditions.ContainsKey("NumAc_acs") Then
                            where = _clause.JoinConditions.Item("NumAc_acs")
                        Else
                            where = New JoinCondition("NumAc_acs", _AcordoCorporativoServicos.Parameters.NumAc_acs, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoServicos")
                            _clause.AddJoinCondition(where )
                        End If
                        Return where
                    End Get                
                End Property          

                Public ReadOnly Property CodServ_acs() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If _clause.JoinConditions.ContainsKey("CodServ_acs") Then
                            where = _clause.JoinConditions.Item("CodServ_acs")
                        Else
                            where = New JoinCondition("CodServ_acs", _AcordoCorporativoServicos.Parameters.CodServ_acs, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoServicos")
                            _clause.AddJoinCondition(where )
                        End If
                        Return where
                    End Get                
                End Property          

                Public ReadOnly Property Preco_acs() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If _clause.JoinConditions.ContainsKey("Preco_acs") Then
                            where = _clause.JoinConditions.Item("Preco_acs")
                        Else
                            where = New JoinCondition("Preco_acs", _AcordoCorporativoServicos.Parameters.Preco_acs, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoServicos")
                            _clause.AddJoinCondition(where )
                        End If
                        Return where
                    End Get                
                End Property          

                Public ReadOnly Property DiasEntrega_acs() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If _clause.JoinConditions.ContainsKey("DiasEntrega_acs") Then
                            where = _clause.JoinConditions.Item("DiasEntrega_acs")
                        Else
                            where = New JoinCondition("DiasEntrega_acs", _AcordoCorporativoServicos.Parameters.DiasEntrega_acs, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoServicos")
                            _clause.AddJoinCondition(where )
                        End If
                        Return where
                    End Get                
                End Property          

                Public ReadOnly Property QtdeMinima_acs() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If _clause.JoinConditions.ContainsKey("QtdeMinima_acs") Then
                            where = _clause.JoinConditions.Item("QtdeMinima_acs")
                        Else
                            where = New JoinCondition("QtdeMinima_acs", _AcordoCorporativoServicos.Parameters.QtdeMinima_acs, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoServicos")
                            _clause.AddJoinCondition(where )
                        End If
                        Return where
                    End Get                
                End Property          

                Public ReadOnly Property TipoFrete_acs() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If _clause.JoinConditions.ContainsKey("TipoFrete_acs") Then
                            where = _clause.JoinConditions.Item("TipoFrete_acs")
                        Else
                            where = New JoinCondition("TipoFrete_acs", _AcordoCorporativoServicos.Parameters.TipoFrete_acs, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoServicos")
                            _clause.AddJoinCondition(where )
                        End If
                        Return where
                    End Get                
                End Property          

                Public ReadOnly Property Observacao_acs() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If _clause.JoinConditions.ContainsKey("Observacao_acs") Then
                            where = _clause.JoinConditions.Item("Observacao_acs")
                        Else
                            where = New JoinCondition("Observacao_acs", _AcordoCorporativoServicos.Parameters.Observacao_acs, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoServicos")
                            _clause.AddJoinCondition(where )
                        End If
                        Return where
                    End Get                
                End Property          

                Public ReadOnly Property Unid_acs() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If _clause.JoinConditions.ContainsKey("Unid_acs") Then
                            where = _clause.JoinConditions.Item("Unid_acs")
                        Else
                            where = New JoinCondition("Unid_acs", _AcordoCorporativoServicos.Parameters.Unid_acs, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoServicos")
                            _clause.AddJoinCondition(where )
                        End If
                        Return where
                    End Get                
                End Property          

                Public ReadOnly Property Multiplo_acs() As JoinCondition
                    Get
                        Dim where As JoinCondition

                        If _clause.JoinConditions.ContainsKey("Multiplo_acs") Then
                            where = _clause.JoinConditions.Item("Multiplo_acs")
                        Else
                            where = New JoinCondition("Multiplo_acs", _AcordoCorporativoServicos.Parameters.Multiplo_acs, "", WhereParameter.Operand.Equal, False, Nothing, "AcordoCorporativoServicos")
                            _clause.AddJoinCondition(where )
                        End If
                        Return where
                    End Get                
                End Property          

                Private _clause as JoinParameter
            End Class
        End Class

    ''' <summary>
    ''' Join list handed to the base Query by the Joins property. Reading by alias wraps the stored
    ''' JoinParameter in a JoinClause with this entity's column helpers.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' A new JoinClause is built on every read, so its cached condition fields start
                ' empty. Conditions already present are found again because the tear-off searches
                ' the shared JoinConditions dictionary. An unknown alias gives Nothing.
                If Me.Contains(JoinedAlias) Then Return New JoinClause(MyBase.Item(JoinedAlias))
                Return Nothing
            End Get
        End Property

    End Class
    
    #End Region

    ''' <summary>
    ''' Single entry point for validation before AddNew, Insert and Alter. It runs only the
    ''' required-field check.
    ''' </summary>
    Private Sub ValidaDados(ByVal objAcordoCorporativoServicosInfo As AcordoCorporativoServicosInfo)

        Try

            Me.ValidaDadosNotNull(objAcordoCorporativoServicosInfo) 

        Catch ex As Exception

            ' A bare Throw rethrows the same exception with its stack intact, so callers see the
            ' ExceptionValoresInvalidos raised below unchanged.
            Throw

        End Try

    End Sub  

    ''' <summary>
    ''' Both Delete overloads call this before anything is removed, so a check placed here runs
    ''' ahead of both the database delete and the removal of the local row.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Num_acs As Integer)


    End Sub

    ''' <summary>
    ''' Collects the names of required text fields that are Nothing and throws once with all of
    ''' them. Only Nothing counts as missing, so an empty string passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objAcordoCorporativoServicosInfo As AcordoCorporativoServicosInfo)
        Dim CamposObrigatorios As String = ""

        Try              
              
            ' With both fields missing the list becomes "CodServ_acs,Unid_acs,", with a trailing
            ' comma. With one missing it holds just that name and a comma.
            If objAcordoCorporativoServicosInfo.CodServ_acs Is Nothing Then
              CamposObrigatorios &= "CodServ_acs,"
            End If
              
            If objAcordoCorporativoServicosInfo.Unid_acs Is Nothing Then
              CamposObrigatorios &= "Unid_acs,"
            End If

            ' The exception receives an empty first argument and the comma-separated list as its
            ' second.
            If CamposObrigatorios <> "" Then
                Throw New ExceptionValoresInvalidos("", CamposObrigatorios)
            End If
            
        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Validates the info, then either positions on an existing row with the same key or adds a new
    ''' row, and copies the info into that row. When a matching row is found, its values are
    ''' overwritten in place and no new row is added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAcordoCorporativoServicosInfo As AcordoCorporativoServicosInfo)

        Try   
            Me.ValidaDados(objAcordoCorporativoServicosInfo) 
        
            If Me.RowCount = 0 Then
              MyBase.AddNew()
            Else
              ' The lookup is skipped when the recordset is empty, since there is no row to match.
              ' An EOF result after the lookup means no row has that key, so a new row is added.
              Me.FindByPrimaryKey(objAcordoCorporativoServicosInfo)
              If Me.DefaultView.EOF Then
                MyBase.AddNew()
              End If
            End If
            ' Num_acs is never copied, because it is the identity column filled in by the database
            ' on insert. The three columns checked with IsColumnNull below keep NULL from the
            ' info, and the other columns are assigned directly.
            NumAc_acs = objAcordoCorporativoServicosInfo.NumAc_acs
            CodServ_acs = objAcordoCorporativoServicosInfo.CodServ_acs
            Preco_acs = objAcordoCorporativoServicosInfo.Preco_acs
            DiasEntrega_acs = objAcordoCorporativoServicosInfo.DiasEntrega_acs
            ' Uses the info's ColumnNames() object for both the null test and SetColumnNull. The
            ' target row gets NULL only when the info marks the column null, and otherwise gets
            ' its value.
            If objAcordoCorporativoServicosInfo.IsColumnNull(objAcordoCorporativoServicosInfo.ColumnNames().QtdeMinima_acs) Then
              SetColumnNull(objAcordoCorporativoServicosInfo.ColumnNames().QtdeMinima_acs)
            Else
              QtdeMinima_acs = objAcordoCorporativoServicosInfo.QtdeMinima_acs
            End If
            TipoFrete_acs = objAcordoCorporativoServicosInfo.TipoFrete_acs
            If objAcordoCorporativoServicosInfo.IsColumnNull(objAcordoCorporativoServicosInfo.ColumnNames().Observacao_acs) Then
              SetColumnNull(objAcordoCorporativoServicosInfo.ColumnNames().Observacao_acs)
            Else
              Observacao_acs = objAcordoCorporativoServicosInfo.Observacao_acs
            End If
            Unid_acs = objAcordoCorporativoServicosInfo.Unid_acs
            If objAcordoCorporativoServicosInfo.IsColumnNull(objAcordoCorporativoServicosInfo.ColumnNames().Multiplo_acs) Then
              SetColumnNull(objAcordoCorporativoServicosInfo.ColumnNames().Multiplo_acs)
            Else
              Multiplo_acs = objAcordoCorporativoServicosInfo.Multiplo_acs
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub
    
    ''' <summary>
    ''' Validates, then passes the info to the base Insert. The identity is taken from the info
    ''' afterwards.
    ''' </summary>
    Public Function Insert(ByVal objAcordoCorporativoServicosInfo As AcordoCorporativoServicosInfo) As Integer

        Try
            Me.ValidaDados(objAcordoCorporativoServicosInfo)
            
            MyBase.Insert(objAcordoCorporativoServicosInfo)
            ' The result is read from the info after MyBase.Insert returns, so the caller gets
            ' whatever Num_acs the base call left in that info.
            Return objAcordoCorporativoServicosInfo.Num_acs
        Catch ex As Exception

            Throw

        End Try

    End Function


    ''' <summary>
    ''' Same validation as Insert. The update itself is done by the base Alter with the info.
    ''' </summary>
    Public Sub Alter(ByVal objAcordoCorporativoServicosInfo As AcordoCorporativoServicosInfo)

        Try
            Me.ValidaDados(objAcordoCorporativoServicosInfo)
    
            MyBase.Alter(objAcordoCorporativoServicosInfo)

        Catch ex As Exception

            Throw

        End Try 
    End Sub

    ''' <summary>
    ''' Builds an info that carries only the key and delegates to the info overload. Validation
    ''' there uses only Num_acs, so the other fields can stay unset.
    ''' </summary>
    Public Sub Delete(ByVal Num_acs As Integer)

        Try  
            Me.ValidaDELETE(Num_acs)
            Dim objAcordoCorporativoServicosInfo As AcordoCorporativoServicosInfo = New AcordoCorporativoServicosInfo
            ' Only the key is set, because the database delete and the local row lookup both
            ' depend only on Num_acs.
            objAcordoCorporativoServicosInfo.Num_acs = Num_acs
                  
            Me.Delete(objAcordoCorporativoServicosInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Deletes in the database through the base class, then removes the same row from the local
    ''' recordset so the loaded data matches. The current position and filter are saved and restored
    ''' around that lookup.
    ''' </summary>
    Public Sub Delete(ByVal objAcordoCorporativoServicosInfo As AcordoCorporativoServicosInfo)
        Dim objAcordoCorporativoServicos As AcordoCorporativoServicos = New AcordoCorporativoServicos

        Try
            
            Me.ValidaDELETE(objAcordoCorporativoServicosInfo.Num_acs)        
            ' The database delete runs first. If it throws, the local recordset is left untouched
            ' because the rethrow skips the rest.
            MyBase.Delete(objAcordoCorporativoServicosInfo) 
            
            
            ' With no rows loaded there is nothing to remove locally, so the saving, the lookup
            ' and the restoring are all skipped.
            If Me.RowCount <> 0 Then
                Me.ArmazenarPosicaoEFiltro()
                Dim objAcordoCorporativoServicosKeyInfo As New AcordoCorporativoServicosInfo
                objAcordoCorporativoServicosKeyInfo.Num_acs = objAcordoCorporativoServicosInfo.Num_acs
                ' Searches with a separate info holding only the key, so the lookup uses Num_acs
                ' and nothing else from the caller's object.
                Me.FindByPrimaryKey(objAcordoCorporativoServicosKeyInfo)

                ' EOF here means the key is not in the local data, and then no local row is
                ' removed. AcceptChanges on the current row stops the deletion from being treated
                ' as a pending change.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Restores the position and filter saved by ArmazenarPosicaoEFiltro, which the
                ' FindByPrimaryKey lookup had changed.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception

            Throw

        End Try 

    End Sub

    ''' <summary>
    ''' Returns a new info. It is left empty when the recordset has no current row.
    ''' </summary>
    Public Function GetInfoData() As AcordoCorporativoServicosInfo

        Dim objAcordoCorporativoServicosInfo As New AcordoCorporativoServicosInfo
        
        ' The copy is skipped when the cursor is at EOF or BOF, which means there is no current
        ' row. In every other case the current row's values are read.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
          ' Num_acs, NumAc_acs, CodServ_acs, Preco_acs, DiasEntrega_acs, TipoFrete_acs and
          ' Unid_acs are copied without a null check.
          objAcordoCorporativoServicosInfo.Num_acs = Num_acs
          objAcordoCorporativoServicosInfo.NumAc_acs = NumAc_acs
          objAcordoCorporativoServicosInfo.CodServ_acs = CodServ_acs
          objAcordoCorporativoServicosInfo.Preco_acs = Preco_acs
          objAcordoCorporativoServicosInfo.DiasEntrega_acs = DiasEntrega_acs
          ' QtdeMinima_acs, Observacao_acs and Multiplo_acs are copied only when the column is not
          ' NULL, so for a NULL column the info keeps the value it had when it was created.
          If Not Me.IsColumnNull("QtdeMinima_acs") Then
            objAcordoCorporativoServicosInfo.QtdeMinima_acs = QtdeMinima_acs
          End If
          objAcordoCorporativoServicosInfo.TipoFrete_acs = TipoFrete_acs
          If Not Me.IsColumnNull("Observacao_acs") Then
            objAcordoCorporativoServicosInfo.Observacao_acs = Observacao_acs
          End If
          objAcordoCorporativoServicosInfo.Unid_acs = Unid_acs
          If Not Me.IsColumnNull("Multiplo_acs") Then
            objAcordoCorporativoServicosInfo.Multiplo_acs = Multiplo_acs
          End If
        End If

        Return objAcordoCorporativoServicosInfo
    End Function

End Class
