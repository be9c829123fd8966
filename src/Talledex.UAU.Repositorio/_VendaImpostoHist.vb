' Maps one database table, named by QuerySource, onto a SqlClientEntity. Typed and string-form
' properties read and write the current row. Nested WhereClause, AggregateClause and JoinClause
' objects register conditions on the base class's Query. Rows come in through LoadAll or
' LoadByPrimaryKey. The base class saves pending changes with the INSERT, UPDATE and DELETE
' commands built here, and all three share the parameter definitions in the Parameters class. The
' overloads that take a VendaImpostoHistInfo validate first and then fill the loaded rows or call
' the base operations, while GetInfoData copies the current row back out.
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' The key is made of five columns: CodDescCon_vimph, Empresa_vimph, NumVend_vimph, NumVhist_vimph
''' and Obra_vimph. They appear together in LoadByPrimaryKey, GetDeleteCommand, GetPrimaryKeyFields,
''' both Delete overloads and the key copy in AddNew. Adding or renaming a key column means changing
''' all of these places together.
''' </summary>
Public MustInherit Class _VendaImpostoHist
Inherits SqlClientEntity
    ''' <summary>
    ''' Holds one Field slot per column. The slot is passed to GetField together with the column
    ''' name on every typed read and write of the current row.
    ''' </summary>
    Private fields As New MyFields

    Public Sub New() 
        ' Every statement built in this class takes the table name from QuerySource, so it must be
        ' set before any load or command is built.
        Me.QuerySource = "VendaImpostoHist"
    End Sub

    ''' <summary>
    ''' Only delegates to the base class. The overload taking a VendaImpostoHistInfo, further down,
    ''' is the one that validates and fills the row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        ' An unfiltered read needs no parameters, so Nothing is passed with plain command text.
        ' The Boolean returned is whatever LoadFromSql reports.
        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the rows that match all five key values. Each key goes into the dictionary with its
    ''' Parameters object as the key and the argument as the value. The same dictionary is then
    ''' passed to LoadFromSql together with the statement.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(CodDescCon_vimph As String, Empresa_vimph As Int16, NumVend_vimph As Int32, NumVhist_vimph As Int32, Obra_vimph As String) As Boolean
        Dim Keys As ListDictionary = New ListDictionary 
        Dim PkWhere As String = ""
       
        Keys.Add(_VendaImpostoHist.Parameters.Empresa_vimph, Empresa_vimph)
        Keys.Add(_VendaImpostoHist.Parameters.Obra_vimph, Obra_vimph)
        Keys.Add(_VendaImpostoHist.Parameters.NumVend_vimph, NumVend_vimph)
        Keys.Add(_VendaImpostoHist.Parameters.NumVhist_vimph, NumVhist_vimph)
        Keys.Add(_VendaImpostoHist.Parameters.CodDescCon_vimph, CodDescCon_vimph)

        ' The statement begins with the text CriaDeclaracaoParametros builds from the key
        ' dictionary, so the SELECT is appended after that text, never before it.
        Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(Keys)
        ' PkWhere is still empty at this point, so this line leaves strSql ending in "WHERE ". The
        ' condition itself is appended only in the LoadFromSql call below, after
        ' GetWherePrimaryKey has filled PkWhere. Swapping these steps would change what follows
        ' WHERE.
        strSql = strSql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + PkWhere
        PkWhere = Me.GetWherePrimaryKey()
        
        Return MyBase.LoadFromSql(strSql + PkWhere, Keys, CommandTypeEnum.adCmdText)
    End Function

    Private avm As VendaImpostoHistColumnNames
    ''' <summary>
    ''' The instance is created on the first call and then reused, so every caller of ColumnNamesCOM
    ''' receives the same VendaImpostoHistColumnNames object.
    ''' </summary>
    Public Function ColumnNamesCOM() As VendaImpostoHistColumnNames
        If avm Is Nothing Then
            avm = New _VendaImpostoHist.VendaImpostoHistColumnNames
        End If
        Return avm
    End Function

    ''' <summary>
    ''' Each typed property reads or writes the current row through the base helper for its type:
    ''' Short, String, Integer or Double. These properties are Overridable, and the s_ setters below
    ''' assign through them, so an override also changes what the string-form setters do.
    ''' </summary>
    Public Overridable Property Empresa_vimph As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_vimph, "Empresa_vimph"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_vimph, "Empresa_vimph"), Value) 
        End Set
    End Property

    ''' <summary>
    ''' Parameters declares this column as VarChar with size 5, the same as CodDescCon_vimph. It is
    ''' one of the two key columns that ValidaDadosNotNull checks for Nothing.
    ''' </summary>
    Public Overridable Property Obra_vimph As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_vimph, "Obra_vimph"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Obra_vimph, "Obra_vimph"), Value) 
        End Set
    End Property

    ''' <summary>
    ''' NumVend_vimph and NumVhist_vimph are Int32 key columns. Their parameters are SqlDbType.Int
    ''' with size 0.
    ''' </summary>
    Public Overridable Property NumVend_vimph As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumVend_vimph, "NumVend_vimph"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumVend_vimph, "NumVend_vimph"), Value) 
        End Set
    End Property

    Public Overridable Property NumVhist_vimph As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumVhist_vimph, "NumVhist_vimph"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumVhist_vimph, "NumVhist_vimph"), Value) 
        End Set
    End Property

    Public Overridable Property CodDescCon_vimph As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodDescCon_vimph, "CodDescCon_vimph"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodDescCon_vimph, "CodDescCon_vimph"), Value) 
        End Set
    End Property

    ''' <summary>
    ''' CAP_vimph is one of the two columns that AddNew and GetInfoData treat as nullable. Its
    ''' parameter is VarChar with size 30.
    ''' </summary>
    Public Overridable Property CAP_vimph As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CAP_vimph, "CAP_vimph"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CAP_vimph, "CAP_vimph"), Value) 
        End Set
    End Property

    ''' <summary>
    ''' The three Double columns use GetDouble and SetDouble here. Their parameters are built
    ''' through a different factory overload, one that takes an ADO type enum.
    ''' </summary>
    Public Overridable Property ValBase_vimph As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValBase_vimph, "ValBase_vimph"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValBase_vimph, "ValBase_vimph"), Value) 
        End Set
    End Property

    Public Overridable Property PorcImposto_vimph As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcImposto_vimph, "PorcImposto_vimph"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcImposto_vimph, "PorcImposto_vimph"), Value) 
        End Set
    End Property

    Public Overridable Property ValImposto_vimph As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValImposto_vimph, "ValImposto_vimph"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValImposto_vimph, "ValImposto_vimph"), Value) 
        End Set
    End Property

    ''' <summary>
    ''' HistLanc_vimph is the second nullable column handled separately in AddNew and GetInfoData.
    ''' Its parameter is VarChar with size 500.
    ''' </summary>
    Public Overridable Property HistLanc_vimph As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.HistLanc_vimph, "HistLanc_vimph"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.HistLanc_vimph, "HistLanc_vimph"), Value) 
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties map NULL to String.Empty and back. The getter returns String.Empty for
    ''' NULL, and otherwise the base class's text form of the value. The setter stores NULL for an
    ''' empty string; any other text is converted with SetShortAsString and assigned through
    ''' Empresa_vimph. Example: setting "" makes the column NULL, and setting "12" stores the Short
    ''' converted from "12".
    ''' </summary>
    Public Overridable Property s_Empresa_vimph As String
        Get
            If Me.IsColumnNull("Empresa_vimph") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_vimph, "Empresa_vimph"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's = operator on strings treats Nothing as equal to String.Empty. Assigning
            ' Nothing therefore also makes the column NULL instead of reaching the conversion.
            If String.Empty = Value Then
               Me.SetColumnNull("Empresa_vimph")
            Else
                Me.Empresa_vimph = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns this mapping means an empty string can never be stored through the s_
    ''' property. Setting "" leaves the column NULL, and reading it back gives "" again.
    ''' </summary>
    Public Overridable Property s_Obra_vimph As String
        Get
            If Me.IsColumnNull("Obra_vimph") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_vimph, "Obra_vimph"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
               Me.SetColumnNull("Obra_vimph")
            Else
                Me.Obra_vimph = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-empty text goes through SetIntegerAsString before reaching the typed setter. What
    ''' happens to text that is not a number is decided by that base helper, not here.
    ''' </summary>
    Public Overridable Property s_NumVend_vimph As String
        Get
            If Me.IsColumnNull("NumVend_vimph") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumVend_vimph, "NumVend_vimph"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
               Me.SetColumnNull("NumVend_vimph")
            Else
                Me.NumVend_vimph = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumVhist_vimph As String
        Get
            If Me.IsColumnNull("NumVhist_vimph") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumVhist_vimph, "NumVhist_vimph"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
               Me.SetColumnNull("NumVhist_vimph")
            Else
                Me.NumVhist_vimph = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This key column gets the same empty-to-NULL mapping. A key set to "" through this property
    ''' is therefore NULL in the row, not an empty string.
    ''' </summary>
    Public Overridable Property s_CodDescCon_vimph As String
        Get
            If Me.IsColumnNull("CodDescCon_vimph") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodDescCon_vimph, "CodDescCon_vimph"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
               Me.SetColumnNull("CodDescCon_vimph")
            Else
                Me.CodDescCon_vimph = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CAP_vimph As String
        Get
            If Me.IsColumnNull("CAP_vimph") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CAP_vimph, "CAP_vimph"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
               Me.SetColumnNull("CAP_vimph")
            Else
                Me.CAP_vimph = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same NULL mapping applies here. The text is converted with SetDoubleAsString, so the
    ''' number formats accepted are whatever that helper accepts.
    ''' </summary>
    Public Overridable Property s_ValBase_vimph As String
        Get
            If Me.IsColumnNull("ValBase_vimph") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValBase_vimph, "ValBase_vimph"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
               Me.SetColumnNull("ValBase_vimph")
            Else
                Me.ValBase_vimph = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcImposto_vimph As String
        Get
            If Me.IsColumnNull("PorcImposto_vimph") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcImposto_vimph, "PorcImposto_vimph"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
               Me.SetColumnNull("PorcImposto_vimph")
            Else
                Me.PorcImposto_vimph = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValImposto_vimph As String
        Get
            If Me.IsColumnNull("ValImposto_vimph") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValImposto_vimph, "ValImposto_vimph"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
               Me.SetColumnNull("ValImposto_vimph")
            Else
                Me.ValImposto_vimph = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the last of the ten string-form accessors. Each one pairs IsColumnNull or
    ''' SetColumnNull with its typed property in the same way.
    ''' </summary>
    Public Overridable Property s_HistLanc_vimph As String
        Get
            If Me.IsColumnNull("HistLanc_vimph") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.HistLanc_vimph, "HistLanc_vimph"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
               Me.SetColumnNull("HistLanc_vimph")
            Else
                Me.HistLanc_vimph = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on first read and bound to this entity. Every WhereParameter it produces is added to
	''' this entity's Query, so conditions accumulate across calls until WhereClauseReset flushes
	''' them.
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
	''' Created lazily, like Where. The aggregate parameters it produces go to the same Query
	''' object.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me) 
			End If
			Return _aggregateClause
		End Get
	End Property

    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass 
        Dim pList As New System.Text.StringBuilder
        Dim valList As New System.Text.StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        For Each p As Parameter In cmd.Parameters
            pList.Append("[").Append(p.Name.Replace("@", "")).Append("],")
            valList.Append("?,")
        Next
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, pList.ToString(0, pList.Length - 1), valList.ToString(0, valList.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' The UPDATE text comes from the base class's GetSQLUpdate, given the full parameter list. The
    ''' order fixed by CreateParameters is the order that method receives.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass 
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the five key parameters are appended, in the order Empresa, Obra, NumVend, NumVhist,
    ''' CodDescCon. CommandText first receives the text CriaDeclaracaoParametros builds from them,
    ''' and += then adds the DELETE with the base class's key condition. The two assignments must
    ''' stay in this order.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim DeleteString As New System.Text.StringBuilder()
        Dim cmd As Command = New CommandClass 
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_VendaImpostoHist.Parameters.Empresa_vimph)
        cmd.Parameters.Append(_VendaImpostoHist.Parameters.Obra_vimph)
        cmd.Parameters.Append(_VendaImpostoHist.Parameters.NumVend_vimph)
        cmd.Parameters.Append(_VendaImpostoHist.Parameters.NumVhist_vimph)
        cmd.Parameters.Append(_VendaImpostoHist.Parameters.CodDescCon_vimph)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Appends one parameter per column, keys first, in a fixed order that the INSERT column list
    ''' and the UPDATE text both follow. A new column must be added here, in Parameters,
    ''' ColumnNames, MyFields and the typed properties together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(_VendaImpostoHist.Parameters.Empresa_vimph)
        cmd.Parameters.Append(_VendaImpostoHist.Parameters.Obra_vimph)
        cmd.Parameters.Append(_VendaImpostoHist.Parameters.NumVend_vimph)
        cmd.Parameters.Append(_VendaImpostoHist.Parameters.NumVhist_vimph)
        cmd.Parameters.Append(_VendaImpostoHist.Parameters.CodDescCon_vimph)
        cmd.Parameters.Append(_VendaImpostoHist.Parameters.CAP_vimph)
        cmd.Parameters.Append(_VendaImpostoHist.Parameters.ValBase_vimph)
        cmd.Parameters.Append(_VendaImpostoHist.Parameters.PorcImposto_vimph)
        cmd.Parameters.Append(_VendaImpostoHist.Parameters.ValImposto_vimph)
        cmd.Parameters.Append(_VendaImpostoHist.Parameters.HistLanc_vimph)
    End Sub

    ''' <summary>
    ''' Tells the base class which columns form the key. The names are listed alphabetically, which
    ''' is not the order the key parameters are appended elsewhere in this class.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
            Return New String() {"CodDescCon_vimph", "Empresa_vimph", "NumVend_vimph", "NumVhist_vimph", "Obra_vimph"}
    End Function

    ''' <summary>
    ''' Moves the cursor to the row at zero-based Index by rewinding and stepping forward from the
    ''' start. Example: with 5 rows, Index 3 rewinds and calls MoveNext three times, ending on the
    ''' fourth row. Index 0 or any negative value only rewinds. Every call walks from the first row,
    ''' so cost grows with Index.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' Any Index at or past RowCount steps once per row after the first, which leaves the
        ' cursor on the last row.
        If Index >= Me.RowCount Then
            Rewind()
            ' With RowCount 1 the upper bound is -1, and with RowCount 0 it is -2. The loop body
            ' then does not run, and only the Rewind takes effect.
            For i = 0 To (Me.RowCount - 2)
                MoveNext()
            Next
        ElseIf Index <= 0 Then
            Rewind()
        Else
            Rewind()
            For i = 0 To (Index - 1)
                MoveNext()
            Next
        End If
    End Sub

	''' <summary>
	''' Caches one WhereParameter per column. A plain property creates and registers its parameter
	''' on the first read and returns that same object afterwards. A TearOff property creates and
	''' registers a new parameter on every read, which is the way to put two conditions on one
	''' column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(false)> _
	Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter
		<System.Runtime.InteropServices.ComVisibleAttribute(false)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Each read builds an equality parameter for this column and adds it to the owning
			''' entity's Query under its QuerySource. Reading it twice adds two conditions; every
			''' TearOff property below behaves the same way.
			''' </summary>
			Public ReadOnly Property Empresa_vimph() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vimph, Parameters.Empresa_vimph, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vimph() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_vimph, Parameters.Obra_vimph, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_vimph() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_vimph, Parameters.NumVend_vimph, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVhist_vimph() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVhist_vimph, Parameters.NumVhist_vimph, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodDescCon_vimph() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodDescCon_vimph, Parameters.CodDescCon_vimph, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CAP_vimph() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CAP_vimph, Parameters.CAP_vimph, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBase_vimph() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBase_vimph, Parameters.ValBase_vimph, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcImposto_vimph() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcImposto_vimph, Parameters.PorcImposto_vimph, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValImposto_vimph() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValImposto_vimph, Parameters.ValImposto_vimph, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLanc_vimph() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.HistLanc_vimph, Parameters.HistLanc_vimph, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	
		''' <summary>
		''' The first read stores the TearOff result. Later reads return that stored parameter
		''' without adding another, until WhereClauseReset clears it.
		''' </summary>
		Public ReadOnly Property Empresa_vimph() As WhereParameter 
			Get
				If _Empresa_vimph_W Is Nothing Then
					_Empresa_vimph_W = TearOff.Empresa_vimph
				End If
				Return _Empresa_vimph_W
			End Get
		End Property

		Public ReadOnly Property Obra_vimph() As WhereParameter 
			Get
				If _Obra_vimph_W Is Nothing Then
					_Obra_vimph_W = TearOff.Obra_vimph
				End If
				Return _Obra_vimph_W
			End Get
		End Property

		Public ReadOnly Property NumVend_vimph() As WhereParameter 
			Get
				If _NumVend_vimph_W Is Nothing Then
					_NumVend_vimph_W = TearOff.NumVend_vimph
				End If
				Return _NumVend_vimph_W
			End Get
		End Property

		Public ReadOnly Property NumVhist_vimph() As WhereParameter 
			Get
				If _NumVhist_vimph_W Is Nothing Then
					_NumVhist_vimph_W = TearOff.NumVhist_vimph
				End If
				Return _NumVhist_vimph_W
			End Get
		End Property

		Public ReadOnly Property CodDescCon_vimph() As WhereParameter 
			Get
				If _CodDescCon_vimph_W Is Nothing Then
					_CodDescCon_vimph_W = TearOff.CodDescCon_vimph
				End If
				Return _CodDescCon_vimph_W
			End Get
		End Property

		Public ReadOnly Property CAP_vimph() As WhereParameter 
			Get
				If _CAP_vimph_W Is Nothing Then
					_CAP_vimph_W = TearOff.CAP_vimph
				End If
				Return _CAP_vimph_W
			End Get
		End Property

		Public ReadOnly Property ValBase_vimph() As WhereParameter 
			Get
				If _ValBase_vimph_W Is Nothing Then
					_ValBase_vimph_W = TearOff.ValBase_vimph
				End If
				Return _ValBase_vimph_W
			End Get
		End Property

		Public ReadOnly Property PorcImposto_vimph() As WhereParameter 
			Get
				If _PorcImposto_vimph_W Is Nothing Then
					_PorcImposto_vimph_W = TearOff.PorcImposto_vimph
				End If
				Return _PorcImposto_vimph_W
			End Get
		End Property

		Public ReadOnly Property ValImposto_vimph() As WhereParameter 
			Get
				If _ValImposto_vimph_W Is Nothing Then
					_ValImposto_vimph_W = TearOff.ValImposto_vimph
				End If
				Return _ValImposto_vimph_W
			End Get
		End Property

		Public ReadOnly Property HistLanc_vimph() As WhereParameter 
			Get
				If _HistLanc_vimph_W Is Nothing Then
					_HistLanc_vimph_W = TearOff.HistLanc_vimph
				End If
				Return _HistLanc_vimph_W
			End Get
		End Property

		Private _Empresa_vimph_W As WhereParameter = Nothing
		Private _Obra_vimph_W As WhereParameter = Nothing
		Private _NumVend_vimph_W As WhereParameter = Nothing
		Private _NumVhist_vimph_W As WhereParameter = Nothing
		Private _CodDescCon_vimph_W As WhereParameter = Nothing
		Private _CAP_vimph_W As WhereParameter = Nothing
		Private _ValBase_vimph_W As WhereParameter = Nothing
		Private _PorcImposto_vimph_W As WhereParameter = Nothing
		Private _ValImposto_vimph_W As WhereParameter = Nothing
		Private _HistLanc_vimph_W As WhereParameter = Nothing

		''' <summary>
		''' Clears both the cached parameters and the conditions already added to Query, and both
		''' steps are needed. Without the flush, old conditions would stay in the query. Without
		''' clearing the fields, a later read would return a parameter Query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_vimph_W = Nothing
			_Obra_vimph_W = Nothing
			_NumVend_vimph_W = Nothing
			_NumVhist_vimph_W = Nothing
			_CodDescCon_vimph_W = Nothing
			_CAP_vimph_W = Nothing
			_ValBase_vimph_W = Nothing
			_PorcImposto_vimph_W = Nothing
			_ValImposto_vimph_W = Nothing
			_HistLanc_vimph_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
    End Class


	''' <summary>
	''' Works like WhereClause but registers AggregateParameter objects through
	''' Query.AddAggregateParameter. Unlike the where path, that call is given no table name and no
	''' operand.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(false)> _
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
		<System.Runtime.InteropServices.ComVisibleAttribute(false)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Every read adds another aggregate parameter for this column to Query. The plain
			''' properties below cache the first one so it is added only once.
			''' </summary>
			Public ReadOnly Property Empresa_vimph() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vimph, Parameters.Empresa_vimph)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vimph() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_vimph, Parameters.Obra_vimph)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_vimph() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_vimph, Parameters.NumVend_vimph)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVhist_vimph() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVhist_vimph, Parameters.NumVhist_vimph)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodDescCon_vimph() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodDescCon_vimph, Parameters.CodDescCon_vimph)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CAP_vimph() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CAP_vimph, Parameters.CAP_vimph)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBase_vimph() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValBase_vimph, Parameters.ValBase_vimph)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcImposto_vimph() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcImposto_vimph, Parameters.PorcImposto_vimph)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValImposto_vimph() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValImposto_vimph, Parameters.ValImposto_vimph)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLanc_vimph() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HistLanc_vimph, Parameters.HistLanc_vimph)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	
		''' <summary>
		''' Returns the parameter created on the first read. AggregateClauseReset is the only place
		''' these cached fields are set back to Nothing.
		''' </summary>
		Public ReadOnly Property Empresa_vimph() As AggregateParameter 
			Get
				If _Empresa_vimph_W Is Nothing Then
					_Empresa_vimph_W = TearOff.Empresa_vimph
				End If
				Return _Empresa_vimph_W
			End Get
		End Property

		Public ReadOnly Property Obra_vimph() As AggregateParameter 
			Get
				If _Obra_vimph_W Is Nothing Then
					_Obra_vimph_W = TearOff.Obra_vimph
				End If
				Return _Obra_vimph_W
			End Get
		End Property

		Public ReadOnly Property NumVend_vimph() As AggregateParameter 
			Get
				If _NumVend_vimph_W Is Nothing Then
					_NumVend_vimph_W = TearOff.NumVend_vimph
				End If
				Return _NumVend_vimph_W
			End Get
		End Property

		Public ReadOnly Property NumVhist_vimph() As AggregateParameter 
			Get
				If _NumVhist_vimph_W Is Nothing Then
					_NumVhist_vimph_W = TearOff.NumVhist_vimph
				End If
				Return _NumVhist_vimph_W
			End Get
		End Property

		Public ReadOnly Property CodDescCon_vimph() As AggregateParameter 
			Get
				If _CodDescCon_vimph_W Is Nothing Then
					_CodDescCon_vimph_W = TearOff.CodDescCon_vimph
				End If
				Return _CodDescCon_vimph_W
			End Get
		End Property

		Public ReadOnly Property CAP_vimph() As AggregateParameter 
			Get
				If _CAP_vimph_W Is Nothing Then
					_CAP_vimph_W = TearOff.CAP_vimph
				End If
				Return _CAP_vimph_W
			End Get
		End Property

		Public ReadOnly Property ValBase_vimph() As AggregateParameter 
			Get
				If _ValBase_vimph_W Is Nothing Then
					_ValBase_vimph_W = TearOff.ValBase_vimph
				End If
				Return _ValBase_vimph_W
			End Get
		End Property

		Public ReadOnly Property PorcImposto_vimph() As AggregateParameter 
			Get
				If _PorcImposto_vimph_W Is Nothing Then
					_PorcImposto_vimph_W = TearOff.PorcImposto_vimph
				End If
				Return _PorcImposto_vimph_W
			End Get
		End Property

		Public ReadOnly Property ValImposto_vimph() As AggregateParameter 
			Get
				If _ValImposto_vimph_W Is Nothing Then
					_ValImposto_vimph_W = TearOff.ValImposto_vimph
				End If
				Return _ValImposto_vimph_W
			End Get
		End Property

		Public ReadOnly Property HistLanc_vimph() As AggregateParameter 
			Get
				If _HistLanc_vimph_W Is Nothing Then
					_HistLanc_vimph_W = TearOff.HistLanc_vimph
				End If
				Return _HistLanc_vimph_W
			End Get
		End Property

		Private _Empresa_vimph_W As AggregateParameter = Nothing
		Private _Obra_vimph_W As AggregateParameter = Nothing
		Private _NumVend_vimph_W As AggregateParameter = Nothing
		Private _NumVhist_vimph_W As AggregateParameter = Nothing
		Private _CodDescCon_vimph_W As AggregateParameter = Nothing
		Private _CAP_vimph_W As AggregateParameter = Nothing
		Private _ValBase_vimph_W As AggregateParameter = Nothing
		Private _PorcImposto_vimph_W As AggregateParameter = Nothing
		Private _ValImposto_vimph_W As AggregateParameter = Nothing
		Private _HistLanc_vimph_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregate parameters and flushes those already on Query. Like
		''' WhereClauseReset, it does both so the cache and the query stay consistent.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_vimph_W = Nothing
		_Obra_vimph_W = Nothing
		_NumVend_vimph_W = Nothing
		_NumVhist_vimph_W = Nothing
		_CodDescCon_vimph_W = Nothing
		_CAP_vimph_W = Nothing
		_ValBase_vimph_W = Nothing
		_PorcImposto_vimph_W = Nothing
		_ValImposto_vimph_W = Nothing
		_HistLanc_vimph_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
    End Class

#Region "Parameters"
	''' <summary>
	''' Shared factories for each column's ADO parameter, named after the column with an "@" prefix.
	''' The factory is called on every read rather than a stored object being returned. Because
	''' GetInsertCommand and AddJoinCondition strip the "@" to get a column name, the text after "@"
	''' must equal the column name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(false)> _
	Public class Parameters 
		
		Public shared ReadOnly Property Empresa_vimph As UAUADODB.Parameter
			Get
				' Fixed-size types are given 0 as their size. The VarChar columns below carry
				' their lengths: 5, 5, 30 and 500.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_vimph", System.Data.SqlDbType.SmallInt, 0)
 			End Get
		End Property

		Public shared ReadOnly Property Obra_vimph As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_vimph", System.Data.SqlDbType.VarChar, 5)
 			End Get
		End Property

		Public shared ReadOnly Property NumVend_vimph As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumVend_vimph", System.Data.SqlDbType.Int, 0)
 			End Get
		End Property

		Public shared ReadOnly Property NumVhist_vimph As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumVhist_vimph", System.Data.SqlDbType.Int, 0)
 			End Get
		End Property

		Public shared ReadOnly Property CodDescCon_vimph As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodDescCon_vimph", System.Data.SqlDbType.VarChar, 5)
 			End Get
		End Property

		Public shared ReadOnly Property CAP_vimph As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CAP_vimph", System.Data.SqlDbType.VarChar, 30)
 			End Get
		End Property

		Public shared ReadOnly Property ValBase_vimph As UAUADODB.Parameter
			Get
				' The Double columns use another overload of the factory. It takes an ADO
				' DataTypeEnum value and two further numbers instead of a SqlDbType and a single
				' size.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValBase_vimph", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
 			End Get
		End Property

		Public shared ReadOnly Property PorcImposto_vimph As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcImposto_vimph", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
 			End Get
		End Property

		Public shared ReadOnly Property ValImposto_vimph As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValImposto_vimph", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
 			End Get
		End Property

		Public shared ReadOnly Property HistLanc_vimph As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@HistLanc_vimph", System.Data.SqlDbType.VarChar, 500)
 			End Get
		End Property

	End Class
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' Constants equal to the table's column names. They are used when building where, aggregate
	''' and join parameters and in the null checks of GetInfoData.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(false)> _
	Public Class ColumnNames
		
        Public Const Empresa_vimph As String = "Empresa_vimph"
        Public Const Obra_vimph As String = "Obra_vimph"
        Public Const NumVend_vimph As String = "NumVend_vimph"
        Public Const NumVhist_vimph As String = "NumVhist_vimph"
        Public Const CodDescCon_vimph As String = "CodDescCon_vimph"
        Public Const CAP_vimph As String = "CAP_vimph"
        Public Const ValBase_vimph As String = "ValBase_vimph"
        Public Const PorcImposto_vimph As String = "PorcImposto_vimph"
        Public Const ValImposto_vimph As String = "ValImposto_vimph"
        Public Const HistLanc_vimph As String = "HistLanc_vimph"

	End Class
#End Region	

#Region "COM ColumnNames"
    ''' <summary>
    ''' Exposes the same names as ColumnNames through instance properties of a ComClass, an instance
    ''' of which ColumnNamesCOM hands out. COM clients see this class's instance members, not the
    ''' shared constants.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class VendaImpostoHistColumnNames

        Public ReadOnly Property Empresa_vimph As String
            Get
                Return ColumnNames.Empresa_vimph
            End Get
        End Property

        Public ReadOnly Property Obra_vimph As String
            Get
                Return ColumnNames.Obra_vimph
            End Get
        End Property

        Public ReadOnly Property NumVend_vimph As String
            Get
                Return ColumnNames.NumVend_vimph
            End Get
        End Property

        Public ReadOnly Property NumVhist_vimph As String
            Get
                Return ColumnNames.NumVhist_vimph
            End Get
        End Property

        Public ReadOnly Property CodDescCon_vimph As String
            Get
                Return ColumnNames.CodDescCon_vimph
            End Get
        End Property

        Public ReadOnly Property CAP_vimph As String
            Get
                Return ColumnNames.CAP_vimph
            End Get
        End Property

        Public ReadOnly Property ValBase_vimph As String
            Get
                Return ColumnNames.ValBase_vimph
            End Get
        End Property

        Public ReadOnly Property PorcImposto_vimph As String
            Get
                Return ColumnNames.PorcImposto_vimph
            End Get
        End Property

        Public ReadOnly Property ValImposto_vimph As String
            Get
                Return ColumnNames.ValImposto_vimph
            End Get
        End Property

        Public ReadOnly Property HistLanc_vimph As String
            Get
                Return ColumnNames.HistLanc_vimph
            End Get
        End Property

    End Class
#End Region	

    ''' <summary>
    ''' Auto-properties, one per column, so each Field slot starts as Nothing until something
    ''' assigns it.
    ''' </summary>
    Private Class MyFields
        Public Property [Empresa_vimph] As Field
        Public Property [Obra_vimph] As Field
        Public Property [NumVend_vimph] As Field
        Public Property [NumVhist_vimph] As Field
        Public Property [CodDescCon_vimph] As Field
        Public Property [CAP_vimph] As Field
        Public Property [ValBase_vimph] As Field
        Public Property [PorcImposto_vimph] As Field
        Public Property [ValImposto_vimph] As Field
        Public Property [HistLanc_vimph] As Field
    End Class

	''' <summary>
	''' Wraps one JoinParameter taken from Joins by alias. Conditions live in that JoinParameter's
	''' JoinConditions dictionary, while this wrapper only caches them per column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(false)> _
	Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The column named here is handed to the JoinParameter as a column from the joined table.
		''' ClearResultColumn removes all such columns again.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the dictionary and the cached conditions together. As with WhereClauseReset, a
		''' cached field left set would point at a condition that is no longer in the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_vimph_J = Nothing
			_Obra_vimph_J = Nothing
			_NumVend_vimph_J = Nothing
			_NumVhist_vimph_J = Nothing
			_CodDescCon_vimph_J = Nothing
			_CAP_vimph_J = Nothing
			_ValBase_vimph_J = Nothing
			_PorcImposto_vimph_J = Nothing
			_ValImposto_vimph_J = Nothing
			_HistLanc_vimph_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As _VendaImpostoHist.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim JoinCndt As JoinCondition
			Dim FieldName As String

			If FromJoinClause Is Nothing Then
		    	FieldName = ColumnParameter.Name.Replace("@", "")
			Else
                FieldName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(FieldName) Then
				JoinCndt = _joinparameter.JoinConditions.Item(FieldName)
			Else
				' New conditions made here pass Nothing as the last argument. The TearOff
				' properties below pass "VendaImpostoHist" in that position instead.
				JoinCndt = New JoinCondition(FieldName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(JoinCndt)
			End If

			Return JoinCndt
		End Function

		Private _Empresa_vimph_J As JoinCondition = Nothing
		Private _Obra_vimph_J As JoinCondition = Nothing
		Private _NumVend_vimph_J As JoinCondition = Nothing
		Private _NumVhist_vimph_J As JoinCondition = Nothing
		Private _CodDescCon_vimph_J As JoinCondition = Nothing
		Private _CAP_vimph_J As JoinCondition = Nothing
		Private _ValBase_vimph_J As JoinCondition = Nothing
		Private _PorcImposto_vimph_J As JoinCondition = Nothing
		Private _ValImposto_vimph_J As JoinCondition = Nothing
		Private _HistLanc_vimph_J As JoinCondition = Nothing

		''' <summary>
		''' Caches the first condition TearOff returns. ClearJoinConditions resets the cache.
		''' </summary>
		Public ReadOnly Property Empresa_vimph() As JoinCondition 
			Get
				If _Empresa_vimph_J Is Nothing Then
					_Empresa_vimph_J = TearOff.Empresa_vimph
				End If
				Return _Empresa_vimph_J
			End Get
		End Property


		Public ReadOnly Property Obra_vimph() As JoinCondition 
			Get
				If _Obra_vimph_J Is Nothing Then
					_Obra_vimph_J = TearOff.Obra_vimph
				End If
				Return _Obra_vimph_J
			End Get
		End Property


		Public ReadOnly Property NumVend_vimph() As JoinCondition 
			Get
				If _NumVend_vimph_J Is Nothing Then
					_NumVend_vimph_J = TearOff.NumVend_vimph
				End If
				Return _NumVend_vimph_J
			End Get
		End Property


		Public ReadOnly Property NumVhist_vimph() As JoinCondition 
			Get
				If _NumVhist_vimph_J Is Nothing Then
					_NumVhist_vimph_J = TearOff.NumVhist_vimph
				End If
				Return _NumVhist_vimph_J
			End Get
		End Property


		Public ReadOnly Property CodDescCon_vimph() As JoinCondition 
			Get
				If _CodDescCon_vimph_J Is Nothing Then
					_CodDescCon_vimph_J = TearOff.CodDescCon_vimph
				End If
				Return _CodDescCon_vimph_J
			End Get
		End Property


		Public ReadOnly Property CAP_vimph() As JoinCondition 
			Get
				If _CAP_vimph_J Is Nothing Then
					_CAP_vimph_J = TearOff.CAP_vimph
				End If
				Return _CAP_vimph_J
			End Get
		End Property


		Public ReadOnly Property ValBase_vimph() As JoinCondition 
			Get
				If _ValBase_vimph_J Is Nothing Then
					_ValBase_vimph_J = TearOff.ValBase_vimph
				End If
				Return _ValBase_vimph_J
			End Get
		End Property


		Public ReadOnly Property PorcImposto_vimph() As JoinCondition 
			Get
				If _PorcImposto_vimph_J Is Nothing Then
					_PorcImposto_vimph_J = TearOff.PorcImposto_vimph
				End If
				Return _PorcImposto_vimph_J
			End Get
		End Property


		Public ReadOnly Property ValImposto_vimph() As JoinCondition 
			Get
				If _ValImposto_vimph_J Is Nothing Then
					_ValImposto_vimph_J = TearOff.ValImposto_vimph
				End If
				Return _ValImposto_vimph_J
			End Get
		End Property


		Public ReadOnly Property HistLanc_vimph() As JoinCondition 
			Get
				If _HistLanc_vimph_J Is Nothing Then
					_HistLanc_vimph_J = TearOff.HistLanc_vimph
				End If
				Return _HistLanc_vimph_J
			End Get
		End Property


		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
		''' <summary>
		''' Unlike the Where and Aggregate tear-offs, these properties look for an existing
		''' condition under the plain column name before adding one. Repeated reads therefore keep
		''' returning the condition already stored for that column. New conditions use equality.
		''' </summary>
		<System.Runtime.InteropServices.ComVisibleAttribute(false)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property Empresa_vimph() As JoinCondition
			Get
				Dim where As JoinCondition
					' This key is the same string AddJoinCondition looks up when its
					' FromJoinClause is Nothing.
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_vimph) Then
						where = _clause.JoinConditions.Item(ColumnNames.Empresa_vimph)
					Else
						where = New JoinCondition(ColumnNames.Empresa_vimph, Parameters.Empresa_vimph, "", WhereParameter.Operand.Equal, False, Nothing, "VendaImpostoHist")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

		Public ReadOnly Property Obra_vimph() As JoinCondition
			Get
				Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_vimph) Then
						where = _clause.JoinConditions.Item(ColumnNames.Obra_vimph)
					Else
						where = New JoinCondition(ColumnNames.Obra_vimph, Parameters.Obra_vimph, "", WhereParameter.Operand.Equal, False, Nothing, "VendaImpostoHist")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

		Public ReadOnly Property NumVend_vimph() As JoinCondition
			Get
				Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumVend_vimph) Then
						where = _clause.JoinConditions.Item(ColumnNames.NumVend_vimph)
					Else
						where = New JoinCondition(ColumnNames.NumVend_vimph, Parameters.NumVend_vimph, "", WhereParameter.Operand.Equal, False, Nothing, "VendaImpostoHist")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

		Public ReadOnly Property NumVhist_vimph() As JoinCondition
			Get
				Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumVhist_vimph) Then
						where = _clause.JoinConditions.Item(ColumnNames.NumVhist_vimph)
					Else
						where = New JoinCondition(ColumnNames.NumVhist_vimph, Parameters.NumVhist_vimph, "", WhereParameter.Operand.Equal, False, Nothing, "VendaImpostoHist")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

		Public ReadOnly Property CodDescCon_vimph() As JoinCondition
			Get
				Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodDescCon_vimph) Then
						where = _clause.JoinConditions.Item(ColumnNames.CodDescCon_vimph)
					Else
						where = New JoinCondition(ColumnNames.CodDescCon_vimph, Parameters.CodDescCon_vimph, "", WhereParameter.Operand.Equal, False, Nothing, "VendaImpostoHist")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

		Public ReadOnly Property CAP_vimph() As JoinCondition
			Get
				Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CAP_vimph) Then
						where = _clause.JoinConditions.Item(ColumnNames.CAP_vimph)
					Else
						where = New JoinCondition(ColumnNames.CAP_vimph, Parameters.CAP_vimph, "", WhereParameter.Operand.Equal, False, Nothing, "VendaImpostoHist")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

		Public ReadOnly Property ValBase_vimph() As JoinCondition
			Get
				Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ValBase_vimph) Then
						where = _clause.JoinConditions.Item(ColumnNames.ValBase_vimph)
					Else
						where = New JoinCondition(ColumnNames.ValBase_vimph, Parameters.ValBase_vimph, "", WhereParameter.Operand.Equal, False, Nothing, "VendaImpostoHist")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

		Public ReadOnly Property PorcImposto_vimph() As JoinCondition
			Get
				Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.PorcImposto_vimph) Then
						where = _clause.JoinConditions.Item(ColumnNames.PorcImposto_vimph)
					Else
						where = New JoinCondition(ColumnNames.PorcImposto_vimph, Parameters.PorcImposto_vimph, "", WhereParameter.Operand.Equal, False, Nothing, "VendaImpostoHist")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

		Public ReadOnly Property ValImposto_vimph() As JoinCondition
			Get
				Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ValImposto_vimph) Then
						where = _clause.JoinConditions.Item(ColumnNames.ValImposto_vimph)
					Else
						where = New JoinCondition(ColumnNames.ValImposto_vimph, Parameters.ValImposto_vimph, "", WhereParameter.Operand.Equal, False, Nothing, "VendaImpostoHist")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

		Public ReadOnly Property HistLanc_vimph() As JoinCondition
			Get
				Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.HistLanc_vimph) Then
						where = _clause.JoinConditions.Item(ColumnNames.HistLanc_vimph)
					Else
						where = New JoinCondition(ColumnNames.HistLanc_vimph, Parameters.HistLanc_vimph, "", WhereParameter.Operand.Equal, False, Nothing, "VendaImpostoHist")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class

    End Class

 	''' <summary>
 	''' Indexing by alias returns Nothing for an unknown alias, and otherwise a new JoinClause
 	''' around the stored JoinParameter. The per-column caches in one JoinClause are not seen
 	''' through another, but the conditions themselves are shared in the JoinParameter.
 	''' </summary>
 	<System.Runtime.InteropServices.ComVisibleAttribute(false)> _
    Public class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			Dim _joinParameter As JoinParameter
			If Me.Contains(JoinedAlias) Then
				_joinParameter = MyBase.Item(JoinedAlias)
				Return New JoinClause(_joinParameter)
			Else
				Return Nothing
			End If
		End Get
		End Property
	end class

	Private _joins As JoinsProxy = Nothing
 	''' <summary>
 	''' Created on the first read and handed to Query.SetJoins only at that moment. Later reads
 	''' return the same proxy, so joins added through it stay attached to this entity's query.
 	''' </summary>
 	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins is Nothing Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
 	End Property

#Region "Validação"
''' <summary>
''' ValidaDadosNotNull is the only check run here. The Catch rethrows with Throw, which keeps the
''' original exception and its stack trace.
''' </summary>
Private Sub ValidaDados(ByVal objVendaImpostoHistInfo As VendaImpostoHistInfo)
    Try
        ValidaDadosNotNull(objVendaImpostoHistInfo)
    Catch ex As Exception
        Throw
    End Try
End Sub

Private Sub ValidaDELETE(CodDescCon_vimph As String, Empresa_vimph As Int16, NumVend_vimph As Int32, NumVhist_vimph As Int32, Obra_vimph As String)
End Sub
'Usada para incluir e alterar, pois exige que todos os campos NOT NULL estejam preenchidos
Private Sub ValidaDadosNotNull(ByVal objVendaImpostoHistInfo As VendaImpostoHistInfo)
    ' The only columns tested are Obra_vimph and CodDescCon_vimph, and an empty string is not
    ' Nothing so it passes. Missing names are collected with a trailing comma; if both are missing
    ' the text is "Obra_vimph,CodDescCon_vimph,". That text becomes the second argument of
    ' ExceptionValoresInvalidos.
    Dim strFaltantes As String = ""
    Try
        If objVendaImpostoHistInfo.Obra_vimph Is Nothing Then
            strFaltantes += "Obra_vimph,"
        End If
        If objVendaImpostoHistInfo.CodDescCon_vimph Is Nothing Then
            strFaltantes += "CodDescCon_vimph,"
        End If

        If strFaltantes <> "" Then
            Throw New ExceptionValoresInvalidos("", strFaltantes)
        End If
    Catch ex As Exception
        Throw
    End Try
End Sub

#End Region

    ''' <summary>
    ''' Validates, then chooses the row to fill. With rows loaded, it searches them by the info's
    ''' key. If the search leaves the view at EOF, a new row is added. Otherwise the fields below
    ''' overwrite the row the search left current, so an info whose key is already loaded updates
    ''' that row instead of adding a duplicate. With no rows loaded, a new row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objVendaImpostoHistInfo As VendaImpostoHistInfo)
        Try
            ValidaDados(objVendaImpostoHistInfo)

            If (MyBase.RowCount <> 0) Then
                 MyBase.FindByPrimaryKey(objVendaImpostoHistInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The key and Double columns are copied unconditionally. Only CAP_vimph and
            ' HistLanc_vimph consult the info's null state, and a null there becomes NULL in the
            ' row instead of a copied value.
            Me.Empresa_vimph = objVendaImpostoHistInfo.Empresa_vimph
            Me.Obra_vimph = objVendaImpostoHistInfo.Obra_vimph
            Me.NumVend_vimph = objVendaImpostoHistInfo.NumVend_vimph
            Me.NumVhist_vimph = objVendaImpostoHistInfo.NumVhist_vimph
            Me.CodDescCon_vimph = objVendaImpostoHistInfo.CodDescCon_vimph
            If objVendaImpostoHistInfo.IsColumnNull(objVendaImpostoHistInfo.ColumnNames.CAP_vimph) Then
                MyBase.SetColumnNull(objVendaImpostoHistInfo.ColumnNames.CAP_vimph)
            Else
                Me.CAP_vimph = objVendaImpostoHistInfo.CAP_vimph
            End If
            Me.ValBase_vimph = objVendaImpostoHistInfo.ValBase_vimph
            Me.PorcImposto_vimph = objVendaImpostoHistInfo.PorcImposto_vimph
            Me.ValImposto_vimph = objVendaImpostoHistInfo.ValImposto_vimph
            If objVendaImpostoHistInfo.IsColumnNull(objVendaImpostoHistInfo.ColumnNames.HistLanc_vimph) Then
                MyBase.SetColumnNull(objVendaImpostoHistInfo.ColumnNames.HistLanc_vimph)
            Else
                Me.HistLanc_vimph = objVendaImpostoHistInfo.HistLanc_vimph
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same validation as AddNew before handing the info to the base Insert. A validation
    ''' failure therefore stops the call before the base class is reached.
    ''' </summary>
    Public Sub Insert(ByVal objVendaImpostoHistInfo As VendaImpostoHistInfo)
        Try
            Me.ValidaDados(objVendaImpostoHistInfo)
            MyBase.Insert(objVendaImpostoHistInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates exactly as Insert does, then passes the info to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objVendaImpostoHistInfo As VendaImpostoHistInfo)
        Try
            Me.ValidaDados(objVendaImpostoHistInfo)
            MyBase.Alter(objVendaImpostoHistInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Packs the five key values into a new VendaImpostoHistInfo and calls the overload below, so
    ''' both entry points run the same steps.
    ''' </summary>
    Public Sub Delete(ByVal CodDescCon_vimph As String, ByVal Empresa_vimph As Int16, ByVal NumVend_vimph As Int32, ByVal NumVhist_vimph As Int32, ByVal Obra_vimph As String)
        Try
            ValidaDELETE(CodDescCon_vimph, Empresa_vimph, NumVend_vimph, NumVhist_vimph, Obra_vimph)
            Dim objVendaImpostoHistInfo As New VendaImpostoHistInfo
            objVendaImpostoHistInfo.Empresa_vimph = Empresa_vimph
            objVendaImpostoHistInfo.Obra_vimph = Obra_vimph
            objVendaImpostoHistInfo.NumVend_vimph = NumVend_vimph
            objVendaImpostoHistInfo.NumVhist_vimph = NumVhist_vimph
            objVendaImpostoHistInfo.CodDescCon_vimph = CodDescCon_vimph
            Delete(objVendaImpostoHistInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objVendaImpostoHistInfo As VendaImpostoHistInfo)
        Dim objEntity As VendaImpostoHist
        objEntity = New VendaImpostoHist
        Try
            ValidaDELETE(objVendaImpostoHistInfo.CodDescCon_vimph, objVendaImpostoHistInfo.Empresa_vimph, objVendaImpostoHistInfo.NumVend_vimph, objVendaImpostoHistInfo.NumVhist_vimph, objVendaImpostoHistInfo.Obra_vimph)
            ' The base Delete runs first. Afterwards, only if rows are loaded, the matching loaded
            ' row is removed as well. ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro surround
            ' the search, which moves the cursor.
            MyBase.Delete(objVendaImpostoHistInfo)
            If Not MyBase.RowCount = 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                ' The search is given a new info that holds only the five key values.
                Dim objEntityInfo As VendaImpostoHistInfo
                objEntityInfo = New VendaImpostoHistInfo
                objEntityInfo.Empresa_vimph = objVendaImpostoHistInfo.Empresa_vimph
                objEntityInfo.Obra_vimph = objVendaImpostoHistInfo.Obra_vimph
                objEntityInfo.NumVend_vimph = objVendaImpostoHistInfo.NumVend_vimph
                objEntityInfo.NumVhist_vimph = objVendaImpostoHistInfo.NumVhist_vimph
                objEntityInfo.CodDescCon_vimph = objVendaImpostoHistInfo.CodDescCon_vimph
                MyBase.FindByPrimaryKey(objEntityInfo)
                If Not Me.DefaultView.EOF Then
                     ' This runs only when the search found a row. Both calls use adAffectCurrent,
                     ' so only that row is affected.
                     Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                     Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns a new info on every call, and with no current row it comes back with nothing set.
    ''' The key and Double columns are always copied from the current row.
    ''' </summary>
    Public Function GetInfoData() As VendaImpostoHistInfo
        Dim objVendaImpostoHistInfo As VendaImpostoHistInfo
        objVendaImpostoHistInfo = New VendaImpostoHistInfo()
        ' EOF or BOF is true when there is no current row. In that case nothing is copied.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            objVendaImpostoHistInfo.Empresa_vimph = Me.Empresa_vimph
            objVendaImpostoHistInfo.Obra_vimph = Me.Obra_vimph
            objVendaImpostoHistInfo.NumVend_vimph = Me.NumVend_vimph
            objVendaImpostoHistInfo.NumVhist_vimph = Me.NumVhist_vimph
            objVendaImpostoHistInfo.CodDescCon_vimph = Me.CodDescCon_vimph
            ' CAP_vimph and HistLanc_vimph are copied only when not NULL. A NULL column leaves
            ' that member as a freshly created VendaImpostoHistInfo has it.
            If Not MyBase.IsColumnNull(ColumnNames.CAP_vimph) Then
                objVendaImpostoHistInfo.CAP_vimph = Me.CAP_vimph
            End If
            objVendaImpostoHistInfo.ValBase_vimph = Me.ValBase_vimph
            objVendaImpostoHistInfo.PorcImposto_vimph = Me.PorcImposto_vimph
            objVendaImpostoHistInfo.ValImposto_vimph = Me.ValImposto_vimph
            If Not MyBase.IsColumnNull(ColumnNames.HistLanc_vimph) Then
                objVendaImpostoHistInfo.HistLanc_vimph = Me.HistLanc_vimph
            End If

        End If
        Return objVendaImpostoHistInfo 
    End Function

End Class
