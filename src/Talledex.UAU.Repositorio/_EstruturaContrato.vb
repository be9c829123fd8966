' Maps the EstruturaContrato table onto a SqlClientEntity: typed and string-typed accessors for
' its nine columns, one ADO parameter per column, and the SQL text for loading, inserting,
' updating and deleting. Every statement takes its table name from QuerySource, set in the
' constructor, and every parameter comes from the nested Parameters class, so the order in
' CreateParameters decides how the insert's positional placeholders line up with columns. Nested
' WhereClause, AggregateClause and JoinClause objects register conditions on the entity's Query;
' each caches one condition per column until its reset or clear method runs, while its TearOff
' object builds a new one on each read.
Option Explicit On
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
''' <summary>
''' Declared MustInherit, so only a derived class is instantiated; the other partial declaration of
''' this class adds validation and EstruturaContratoInfo conversion on top of these members.
''' </summary>
Public MustInherit Class _EstruturaContrato
    Inherits SqlClientEntity
    Public Sub New()
        ' LoadAll, LoadByPrimaryKey and the insert and delete commands all read the table name
        ' from QuerySource; join conditions pass the literal "EstruturaContrato" instead.
        Me.QuerySource = "EstruturaContrato" 
    End Sub
    ''' <summary>
    ''' Forwards to the base class; the partial class's AddNew overload calls this whenever it needs
    ''' a fresh row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
	''' <summary>
	''' Loads every row of the table with no parameters, replacing whatever rows the entity held
	''' before according to LoadFromSql.
	''' </summary>
	Public Function LoadAll() As Boolean
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
	End Function
	''' <summary>
	''' Puts the four key values into a ListDictionary, turns it into a text prefix with
	''' UAUADODBUtil.CriaDeclaracaoParametros, appends a SELECT on the table and the key condition
	''' from GetWherePrimaryKey, and passes the same dictionary to LoadFromSql for binding. The
	''' Boolean result is LoadFromSql's own.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Contrato_est As Integer, ByVal Empresa_est As Short, ByVal Item_est As Short, ByVal Sequencia_est As String) As Boolean
		Dim parametros As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As string = ""
		parametros.Add(_EstruturaContrato.Parameters.Empresa_est, Empresa_est)
		parametros.Add(_EstruturaContrato.Parameters.Contrato_est, Contrato_est)
		parametros.Add(_EstruturaContrato.Parameters.Item_est, Item_est)
		parametros.Add(_EstruturaContrato.Parameters.Sequencia_est, Sequencia_est)
		Dim declaredParameters as String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' wherePrimaryKey is still empty when concatenated here, so this line ends the statement
		' at "WHERE " and the key condition is appended by the next two lines.
		Dim sql As String = declaredParameters + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
		wherePrimaryKey = Me.GetWherePrimaryKey()
		sql += wherePrimaryKey
		Return MyBase.LoadFromSql(sql, parametros, CommandTypeEnum.adCmdText)
	End Function
	''' <summary>
	''' Cached instance for ColumnNamesCOM; created on the first call and returned unchanged on
	''' every later call on this entity.
	''' </summary>
	Private rk As EstruturaContratoColumnNames
	Public Function ColumnNamesCOM() As EstruturaContratoColumnNames
		If rk Is Nothing Then
			rk = New EstruturaContratoColumnNames()
		End If
		Return rk
	End Function
	#Region "ColumnNames"
	''' <summary>
	''' Column names as compile-time constants for .NET callers, used by the where, aggregate and
	''' join tear-offs below; hidden from COM by ComVisible(False).
	''' </summary>
	<ComVisible(false)>Public Class ColumnNames
		Public Const Empresa_est As String = "Empresa_est"
		Public Const Contrato_est As String = "Contrato_est"
		Public Const Item_est As String = "Item_est"
		Public Const Sequencia_est As String = "Sequencia_est"
		Public Const Serv_est As String = "Serv_est"
		Public Const Tipo_est As String = "Tipo_est"
		Public Const CodItem_est As String = "CodItem_est"
		Public Const Qtde_est As String = "Qtde_est"
		Public Const Usuario_est As String = "Usuario_est"

	End Class

	''' <summary>
	''' Carries the same nine names as read-only instance properties; it is marked ComClass and
	''' handed out by ColumnNamesCOM, which is how COM callers can reach the names.
	''' </summary>
	<ComClass()>
	Public Class EstruturaContratoColumnNames

		Public ReadOnly Property Empresa_est() As String
			Get
				Return "Empresa_est"
			End Get
		End Property

		Public ReadOnly Property Contrato_est() As String
			Get
				Return "Contrato_est"
			End Get
		End Property

		Public ReadOnly Property Item_est() As String
			Get
				Return "Item_est"
			End Get
		End Property

		Public ReadOnly Property Sequencia_est() As String
			Get
				Return "Sequencia_est"
			End Get
		End Property

		Public ReadOnly Property Serv_est() As String
			Get
				Return "Serv_est"
			End Get
		End Property

		Public ReadOnly Property Tipo_est() As String
			Get
				Return "Tipo_est"
			End Get
		End Property

		Public ReadOnly Property CodItem_est() As String
			Get
				Return "CodItem_est"
			End Get
		End Property

		Public ReadOnly Property Qtde_est() As String
			Get
				Return "Qtde_est"
			End Get
		End Property

		Public ReadOnly Property Usuario_est() As String
			Get
				Return "Usuario_est"
			End Get
		End Property

	End Class

	#End Region	

	#Region "Properties"
		''' <summary>
		''' Each typed property reads or writes the current row through GetField, passing both the
		''' cached slot in fields and the column name. The .NET types follow the parameter types:
		''' Short for SmallInt, Integer for Int, Byte for TinyInt, Double for Qtde_est and String
		''' for the VarChar columns.
		''' </summary>
		Public Overridable  Property Empresa_est As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_est, "Empresa_est"))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_est, "Empresa_est"), Value)
			End Set
		End Property

		Public Overridable  Property Contrato_est As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.Contrato_est, "Contrato_est"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.Contrato_est, "Contrato_est"), Value)
			End Set
		End Property

		Public Overridable  Property Item_est As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.Item_est, "Item_est"))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(Me.fields.Item_est, "Item_est"), Value)
			End Set
		End Property

		Public Overridable  Property Sequencia_est As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Sequencia_est, "Sequencia_est"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Sequencia_est, "Sequencia_est"), Value)
			End Set
		End Property

		Public Overridable  Property Serv_est As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Serv_est, "Serv_est"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Serv_est, "Serv_est"), Value)
			End Set
		End Property

		Public Overridable  Property Tipo_est As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_est, "Tipo_est"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.Tipo_est, "Tipo_est"), Value)
			End Set
		End Property

		Public Overridable  Property CodItem_est As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.CodItem_est, "CodItem_est"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.CodItem_est, "CodItem_est"), Value)
			End Set
		End Property

		''' <summary>
		''' Qtde_est is a Double here and its parameter uses DataTypeEnum.adDouble, unlike the other
		''' columns, whose parameters use SqlDbType.
		''' </summary>
		Public Overridable  Property Qtde_est As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.Qtde_est, "Qtde_est"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.Qtde_est, "Qtde_est"), Value)
			End Set
		End Property

		Public Overridable  Property Usuario_est As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Usuario_est, "Usuario_est"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Usuario_est, "Usuario_est"), Value)
			End Set
		End Property
         
		''' <summary>
		''' The s_ properties map database null to and from String.Empty. The getter returns
		''' String.Empty for a null column; the setter nulls the column for an empty value and
		''' otherwise converts the text with the matching SetXAsString helper, then assigns it
		''' through the typed property.
		''' </summary>
		Public Overridable  Property s_Empresa_est As String
			Get
				If MyBase.IsColumnNull("Empresa_est") Then
					Return String.Empty
				End If
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_est, "Empresa_est"))
			End Get
			Set(ByVal Value As String)
				' VB's = on strings treats Nothing as equal to String.Empty, so assigning Nothing
				' also sets the column to null.
				If String.Empty = Value Then
					MyBase.SetColumnNull("Empresa_est")
				Else
					Me.Empresa_est = MyBase.SetShortAsString(Value)
				End If
			End Set
		End Property

		Public Overridable  Property s_Contrato_est As String
			Get
				If MyBase.IsColumnNull("Contrato_est") Then
					Return String.Empty
				End If
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Contrato_est, "Contrato_est"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Contrato_est")
				Else
					Me.Contrato_est = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable  Property s_Item_est As String
			Get
				If MyBase.IsColumnNull("Item_est") Then
					Return String.Empty
				End If
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Item_est, "Item_est"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Item_est")
				Else
					Me.Item_est = MyBase.SetShortAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' For text columns an empty value becomes null rather than an empty string, so an empty
		''' Sequencia_est can never be stored through this property.
		''' </summary>
		Public Overridable  Property s_Sequencia_est As String
			Get
				If MyBase.IsColumnNull("Sequencia_est") Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Sequencia_est, "Sequencia_est"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Sequencia_est")
				Else
					Me.Sequencia_est = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable  Property s_Serv_est As String
			Get
				If MyBase.IsColumnNull("Serv_est") Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Serv_est, "Serv_est"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Serv_est")
				Else
					Me.Serv_est = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Tipo_est holds a Byte, so the text given must convert to a value SetByteAsString
		''' accepts; a failed conversion surfaces from that call.
		''' </summary>
		Public Overridable  Property s_Tipo_est As String
			Get
				If MyBase.IsColumnNull("Tipo_est") Then
					Return String.Empty
				End If
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tipo_est, "Tipo_est"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Tipo_est")
				Else
					Me.Tipo_est = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable  Property s_CodItem_est As String
			Get
				If MyBase.IsColumnNull("CodItem_est") Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodItem_est, "CodItem_est"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("CodItem_est")
				Else
					Me.CodItem_est = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable  Property s_Qtde_est As String
			Get
				If MyBase.IsColumnNull("Qtde_est") Then
					Return String.Empty
				End If
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Qtde_est, "Qtde_est"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Qtde_est")
				Else
					Me.Qtde_est = MyBase.SetDoubleAsString(Value)
				End If
			End Set
		End Property

		Public Overridable  Property s_Usuario_est As String
			Get
				If MyBase.IsColumnNull("Usuario_est") Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Usuario_est, "Usuario_est"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Usuario_est")
				Else
					Me.Usuario_est = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

	#End Region	

	#Region "String Properties"

	#End Region	

	#Region "Where Clause"
		''' <summary>
		''' Created on first use of Where and kept for the entity's lifetime, so the WhereParameters
		''' it caches survive until WhereClauseReset is called.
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
		
		
	#End Region	

	#Region "Aggregate Clause"
		''' <summary>
		''' Same lazy, long-lived pattern as the where clause; cached AggregateParameters stay
		''' registered until AggregateClauseReset.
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
		
		
	#End Region	

	''' <summary>
	''' Builds a positional INSERT over all nine columns. The column list comes from the parameter
	''' names, so columns and "?" placeholders are produced in one loop and always stay in the same
	''' order as the parameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
	
		Dim cmd As Command = New CommandClass()
		Dim sbColumns As New System.Text.StringBuilder()
		Dim sbParameters As New System.Text.StringBuilder()
	
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
		
		For Each p As UAUADODB.Parameter In cmd.Parameters
			sbColumns.Append("[")
			' Stripping "@" turns a parameter name into its column name, for example "@Qtde_est"
			' becomes "[Qtde_est],".
			sbColumns.Append(p.Name.Replace("@", ""))
			sbColumns.Append("],")
			sbParameters.Append("?,")
		Next
	
		' ToString(0, Length-1) drops the trailing comma from each list; with nine parameters the
		' result is nine bracketed columns and nine "?" marks. CreateParameters always adds nine,
		' so the lengths are never zero here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbColumns.ToString(0, sbColumns.Length-1), sbParameters.ToString(0, sbParameters.Length-1))
		
		Return cmd
	End Function
	
	''' <summary>
	''' Uses the same nine parameters as the insert; the statement text itself is produced by the
	''' base GetSQLUpdate from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
	
		Dim cmd As Command = New CommandClass()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
			
		CreateParameters(cmd)		
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)		
		
		Return cmd
		
	End Function
	
	''' <summary>
	''' Only the four key parameters are appended, and the DELETE is restricted by
	''' GetWherePrimaryKey, so a single row is targeted per key.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
	
		Dim wherePrimaryKey As New System.Text.StringBuilder()
		Dim cmd As Command = New CommandClass()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		cmd.Parameters.Append(_EstruturaContrato.Parameters.Empresa_est)
		cmd.Parameters.Append(_EstruturaContrato.Parameters.Contrato_est)
		cmd.Parameters.Append(_EstruturaContrato.Parameters.Item_est)
		cmd.Parameters.Append(_EstruturaContrato.Parameters.Sequencia_est)
		' CommandText is assigned here rather than appended, so this prefix must be set before the
		' DELETE text is added on the next line.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return cmd
		
	End Function
	
	''' <summary>
	''' Appends all nine column parameters in a fixed order; GetInsertCommand derives both its
	''' column list and its placeholders from this order, and GetUpdateCommand passes the same
	''' collection to GetSQLUpdate.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(_EstruturaContrato.Parameters.Empresa_est)
		cmd.Parameters.Append(_EstruturaContrato.Parameters.Contrato_est)
		cmd.Parameters.Append(_EstruturaContrato.Parameters.Item_est)
		cmd.Parameters.Append(_EstruturaContrato.Parameters.Sequencia_est)
		cmd.Parameters.Append(_EstruturaContrato.Parameters.Serv_est)
		cmd.Parameters.Append(_EstruturaContrato.Parameters.Tipo_est)
		cmd.Parameters.Append(_EstruturaContrato.Parameters.CodItem_est)
		cmd.Parameters.Append(_EstruturaContrato.Parameters.Qtde_est)
		cmd.Parameters.Append(_EstruturaContrato.Parameters.Usuario_est)

	End Sub
			
	''' <summary>
	''' These four names form the composite key, the same four values taken by LoadByPrimaryKey,
	''' GetDeleteCommand and the Delete overloads of the partial class.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
	
		Return New String() { "Contrato_est", "Empresa_est", "Item_est", "Sequencia_est"}
		
	End Function	
	
	''' <summary>
	''' Positions the cursor by rewinding and stepping forward, so the cost grows with Index. With
	''' no rows, Index 0 satisfies the first test (0 &gt;= 0), the loop runs zero times and the
	''' method returns after Rewind.
	''' </summary>
	Public Sub Item(Index as Integer)

		' An index past the end moves RowCount - 1 times from the start, which leaves the cursor
		' on the last row.
		if Index >= Me.RowCount then
			Me.Rewind()
			' For five rows the loop runs from 0 to 3, four MoveNext calls, landing on the fifth
			' and last row.
			For i As Integer = 0 To Me.RowCount -2
				Me.MoveNext()
			Next
			return
		End If

		' Zero and negative indexes both leave the cursor on the first row.
		if Index <= 0 then		
			Me.Rewind()
			Return			
		End If
		
		' Example: Index 2 with five rows rewinds and calls MoveNext twice, leaving the third row
		' current.
		Me.Rewind()
		For i As Integer = 0 To Index - 1
			Me.MoveNext()
		Next
		
	End Sub
	
	#Region "Parameters"
	''' <summary>
	''' Each property calls UAUADODBUtil.CriaADODBAParameter on every read with the column's name,
	''' type and size; nothing is cached in this class. Fixed-width types pass 0 as the size.
	''' </summary>
	<ComVisible(False)>
	Public class Parameters 
	
		Public Shared ReadOnly Property Empresa_est As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_est", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Contrato_est As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_est", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Item_est As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Item_est", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Sequencia_est As UAUADODB.Parameter
			Get
				' The VarChar columns pass their own sizes: 20 for Sequencia_est, 10 for Serv_est,
				' 30 for CodItem_est and 8 for Usuario_est.
				Return UAUADODBUtil.CriaADODBAParameter("@Sequencia_est", SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property Serv_est As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Serv_est", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_est As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_est", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodItem_est As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodItem_est", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property Qtde_est As UAUADODB.Parameter
			Get
				' Built from an ADO DataTypeEnum value rather than SqlDbType and with an extra
				' trailing argument, so it goes through a different CriaADODBAParameter signature
				' from the other parameters.
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_est", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property

		Public Shared ReadOnly Property Usuario_est As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Usuario_est", SqlDbType.VarChar, 8)
			End Get
		End Property

	End Class
	#End Region	
	
	#Region "WhereClause"
    ''' <summary>
    ''' Registers filter conditions on the owning entity's Query. Its per-column properties cache
    ''' one WhereParameter each, while TearOff registers a new one on every read.
    ''' </summary>
    <ComVisible(False)>
	Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' The tear-off object is created once per clause and shared by all the cached properties
		''' below.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<ComVisible(False)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_est() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_est, Parameters.Empresa_est, WhereParameter.Operand.Equal)
					' The condition is added under the entity's QuerySource, tying it to this
					' table within the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_est() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_est, Parameters.Contrato_est, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_est() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_est, Parameters.Item_est, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Sequencia_est() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Sequencia_est, Parameters.Sequencia_est, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_est() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_est, Parameters.Serv_est, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_est() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_est, Parameters.Tipo_est, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodItem_est() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodItem_est, Parameters.CodItem_est, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_est() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_est, Parameters.Qtde_est, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Usuario_est() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Usuario_est, Parameters.Usuario_est, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Calls the tear-off only on the first read and returns the same WhereParameter
		''' afterwards, so repeated use of Where.Empresa_est adds exactly one condition until
		''' WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_est() As WhereParameter 
			Get
				If _Empresa_est_W Is Nothing Then
					_Empresa_est_W = TearOff.Empresa_est
				End If
				Return _Empresa_est_W
			End Get
		End Property

		Public ReadOnly Property Contrato_est() As WhereParameter 
			Get
				If _Contrato_est_W Is Nothing Then
					_Contrato_est_W = TearOff.Contrato_est
				End If
				Return _Contrato_est_W
			End Get
		End Property

		Public ReadOnly Property Item_est() As WhereParameter 
			Get
				If _Item_est_W Is Nothing Then
					_Item_est_W = TearOff.Item_est
				End If
				Return _Item_est_W
			End Get
		End Property

		Public ReadOnly Property Sequencia_est() As WhereParameter 
			Get
				If _Sequencia_est_W Is Nothing Then
					_Sequencia_est_W = TearOff.Sequencia_est
				End If
				Return _Sequencia_est_W
			End Get
		End Property

		Public ReadOnly Property Serv_est() As WhereParameter 
			Get
				If _Serv_est_W Is Nothing Then
					_Serv_est_W = TearOff.Serv_est
				End If
				Return _Serv_est_W
			End Get
		End Property

		Public ReadOnly Property Tipo_est() As WhereParameter 
			Get
				If _Tipo_est_W Is Nothing Then
					_Tipo_est_W = TearOff.Tipo_est
				End If
				Return _Tipo_est_W
			End Get
		End Property

		Public ReadOnly Property CodItem_est() As WhereParameter 
			Get
				If _CodItem_est_W Is Nothing Then
					_CodItem_est_W = TearOff.CodItem_est
				End If
				Return _CodItem_est_W
			End Get
		End Property

		Public ReadOnly Property Qtde_est() As WhereParameter 
			Get
				If _Qtde_est_W Is Nothing Then
					_Qtde_est_W = TearOff.Qtde_est
				End If
				Return _Qtde_est_W
			End Get
		End Property

		Public ReadOnly Property Usuario_est() As WhereParameter 
			Get
				If _Usuario_est_W Is Nothing Then
					_Usuario_est_W = TearOff.Usuario_est
				End If
				Return _Usuario_est_W
			End Get
		End Property

		''' <summary>
		''' Cache slots for the properties above; Nothing means the column has no condition
		''' registered through this clause yet.
		''' </summary>
		Private _Empresa_est_W As WhereParameter = Nothing
		Private _Contrato_est_W As WhereParameter = Nothing
		Private _Item_est_W As WhereParameter = Nothing
		Private _Sequencia_est_W As WhereParameter = Nothing
		Private _Serv_est_W As WhereParameter = Nothing
		Private _Tipo_est_W As WhereParameter = Nothing
		Private _CodItem_est_W As WhereParameter = Nothing
		Private _Qtde_est_W As WhereParameter = Nothing
		Private _Usuario_est_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the Query's where list together. Clearing only
		''' the cache would leave old conditions in the query; flushing only the query would let
		''' cached properties skip registering again.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_est_W = Nothing
		_Contrato_est_W = Nothing
		_Item_est_W = Nothing
		_Sequencia_est_W = Nothing
		_Serv_est_W = Nothing
		_Tipo_est_W = Nothing
		_CodItem_est_W = Nothing
		_Qtde_est_W = Nothing
		_Usuario_est_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class	

	''' <summary>
	''' Same structure as WhereClause, but registers AggregateParameters through
	''' AddAggregateParameter, and the tear-off's parameters carry no operand.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created once per clause and reused by every cached aggregate property.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		''' <summary>
		''' Each read creates a new AggregateParameter for the column and adds it to the Query, so
		''' repeated reads register repeated aggregates.
		''' </summary>
		Public ReadOnly Property Empresa_est() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_est, Parameters.Empresa_est)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Contrato_est() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_est, Parameters.Contrato_est)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Item_est() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_est, Parameters.Item_est)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Sequencia_est() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Sequencia_est, Parameters.Sequencia_est)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Serv_est() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serv_est, Parameters.Serv_est)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_est() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_est, Parameters.Tipo_est)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodItem_est() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodItem_est, Parameters.CodItem_est)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Qtde_est() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_est, Parameters.Qtde_est)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Usuario_est() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Usuario_est, Parameters.Usuario_est)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Registers the aggregate once and then returns the cached instance until
		''' AggregateClauseReset runs.
		''' </summary>
		Public ReadOnly Property Empresa_est() As AggregateParameter 
			Get
				If _Empresa_est_W Is Nothing Then
					_Empresa_est_W = TearOff.Empresa_est
				End If
				Return _Empresa_est_W
			End Get
		End Property

		Public ReadOnly Property Contrato_est() As AggregateParameter 
			Get
				If _Contrato_est_W Is Nothing Then
					_Contrato_est_W = TearOff.Contrato_est
				End If
				Return _Contrato_est_W
			End Get
		End Property

		Public ReadOnly Property Item_est() As AggregateParameter 
			Get
				If _Item_est_W Is Nothing Then
					_Item_est_W = TearOff.Item_est
				End If
				Return _Item_est_W
			End Get
		End Property

		Public ReadOnly Property Sequencia_est() As AggregateParameter 
			Get
				If _Sequencia_est_W Is Nothing Then
					_Sequencia_est_W = TearOff.Sequencia_est
				End If
				Return _Sequencia_est_W
			End Get
		End Property

		Public ReadOnly Property Serv_est() As AggregateParameter 
			Get
				If _Serv_est_W Is Nothing Then
					_Serv_est_W = TearOff.Serv_est
				End If
				Return _Serv_est_W
			End Get
		End Property

		Public ReadOnly Property Tipo_est() As AggregateParameter 
			Get
				If _Tipo_est_W Is Nothing Then
					_Tipo_est_W = TearOff.Tipo_est
				End If
				Return _Tipo_est_W
			End Get
		End Property

		Public ReadOnly Property CodItem_est() As AggregateParameter 
			Get
				If _CodItem_est_W Is Nothing Then
					_CodItem_est_W = TearOff.CodItem_est
				End If
				Return _CodItem_est_W
			End Get
		End Property

		Public ReadOnly Property Qtde_est() As AggregateParameter 
			Get
				If _Qtde_est_W Is Nothing Then
					_Qtde_est_W = TearOff.Qtde_est
				End If
				Return _Qtde_est_W
			End Get
		End Property

		Public ReadOnly Property Usuario_est() As AggregateParameter 
			Get
				If _Usuario_est_W Is Nothing Then
					_Usuario_est_W = TearOff.Usuario_est
				End If
				Return _Usuario_est_W
			End Get
		End Property

		Private _Empresa_est_W As AggregateParameter = Nothing
		Private _Contrato_est_W As AggregateParameter = Nothing
		Private _Item_est_W As AggregateParameter = Nothing
		Private _Sequencia_est_W As AggregateParameter = Nothing
		Private _Serv_est_W As AggregateParameter = Nothing
		Private _Tipo_est_W As AggregateParameter = Nothing
		Private _CodItem_est_W As AggregateParameter = Nothing
		Private _Qtde_est_W As AggregateParameter = Nothing
		Private _Usuario_est_W As AggregateParameter = Nothing

		''' <summary>
		''' Resets the cached aggregates and flushes the Query's aggregate list in one step, keeping
		''' cache and query in agreement.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_est_W = Nothing
		_Contrato_est_W = Nothing
		_Item_est_W = Nothing
		_Sequencia_est_W = Nothing
		_Serv_est_W = Nothing
		_Tipo_est_W = Nothing
		_CodItem_est_W = Nothing
		_Qtde_est_W = Nothing
		_Usuario_est_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class	

	#End Region	

	#Region "Fields Struct"
	''' <summary>
	''' One Field slot per column, passed to GetField by each typed property; all slots start as
	''' Nothing, the default for these auto-properties.
	''' </summary>
	Private Class MyFields 
		Public Property Empresa_est As Field 
		Public Property Contrato_est As Field 
		Public Property Item_est As Field 
		Public Property Sequencia_est As Field 
		Public Property Serv_est As Field 
		Public Property Tipo_est As Field 
		Public Property CodItem_est As Field 
		Public Property Qtde_est As Field 
		Public Property Usuario_est As Field 

	End Class
	''' <summary>
	''' One instance per entity, so field slots are not shared between entities.
	''' </summary>
	Private fields As MyFields = New MyFields()
	#End Region		

	#Region "Sql Join Clause"
	''' <summary>
	''' Wraps one JoinParameter from the Query's join list and offers one join condition per column
	''' plus a generic AddJoinCondition; result columns of the joined table are managed through
	''' AddResultColumn and ClearResultColumn.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
	
		#Region "TearOff's"
		<ComVisible(False)>
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause= clause
			End Sub
		
			''' <summary>
			''' Unlike the where and aggregate tear-offs, this reuses the condition already stored
			''' under the column name, so repeated reads never add a duplicate. New conditions name
			''' the table with the literal "EstruturaContrato" and use the Equal operand.
			''' </summary>
			Public ReadOnly Property Empresa_est() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_est) Then
						where = Me._clause.JoinConditions(ColumnNames.Empresa_est)
					Else
						where = New JoinCondition(ColumnNames.Empresa_est, _EstruturaContrato.Parameters.Empresa_est, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaContrato")
						Me._clause.AddJoinCondition(where)
					End If
					return where
				End Get
			End Property

			Public ReadOnly Property Contrato_est() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_est) Then
						where = Me._clause.JoinConditions(ColumnNames.Contrato_est)
					Else
						where = New JoinCondition(ColumnNames.Contrato_est, _EstruturaContrato.Parameters.Contrato_est, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaContrato")
						Me._clause.AddJoinCondition(where)
					End If
					return where
				End Get
			End Property

			Public ReadOnly Property Item_est() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_est) Then
						where = Me._clause.JoinConditions(ColumnNames.Item_est)
					Else
						where = New JoinCondition(ColumnNames.Item_est, _EstruturaContrato.Parameters.Item_est, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaContrato")
						Me._clause.AddJoinCondition(where)
					End If
					return where
				End Get
			End Property

			Public ReadOnly Property Sequencia_est() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Sequencia_est) Then
						where = Me._clause.JoinConditions(ColumnNames.Sequencia_est)
					Else
						where = New JoinCondition(ColumnNames.Sequencia_est, _EstruturaContrato.Parameters.Sequencia_est, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaContrato")
						Me._clause.AddJoinCondition(where)
					End If
					return where
				End Get
			End Property

			Public ReadOnly Property Serv_est() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Serv_est) Then
						where = Me._clause.JoinConditions(ColumnNames.Serv_est)
					Else
						where = New JoinCondition(ColumnNames.Serv_est, _EstruturaContrato.Parameters.Serv_est, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaContrato")
						Me._clause.AddJoinCondition(where)
					End If
					return where
				End Get
			End Property

			Public ReadOnly Property Tipo_est() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_est) Then
						where = Me._clause.JoinConditions(ColumnNames.Tipo_est)
					Else
						where = New JoinCondition(ColumnNames.Tipo_est, _EstruturaContrato.Parameters.Tipo_est, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaContrato")
						Me._clause.AddJoinCondition(where)
					End If
					return where
				End Get
			End Property

			Public ReadOnly Property CodItem_est() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodItem_est) Then
						where = Me._clause.JoinConditions(ColumnNames.CodItem_est)
					Else
						where = New JoinCondition(ColumnNames.CodItem_est, _EstruturaContrato.Parameters.CodItem_est, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaContrato")
						Me._clause.AddJoinCondition(where)
					End If
					return where
				End Get
			End Property

			Public ReadOnly Property Qtde_est() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Qtde_est) Then
						where = Me._clause.JoinConditions(ColumnNames.Qtde_est)
					Else
						where = New JoinCondition(ColumnNames.Qtde_est, _EstruturaContrato.Parameters.Qtde_est, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaContrato")
						Me._clause.AddJoinCondition(where)
					End If
					return where
				End Get
			End Property

			Public ReadOnly Property Usuario_est() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Usuario_est) Then
						where = Me._clause.JoinConditions(ColumnNames.Usuario_est)
					Else
						where = New JoinCondition(ColumnNames.Usuario_est, _EstruturaContrato.Parameters.Usuario_est, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaContrato")
						Me._clause.AddJoinCondition(where)
					End If
					return where
				End Get
			End Property


		Private _clause as JoinParameter
	End Class
	#End Region	

		''' <summary>
		''' Created once per JoinClause over the same JoinParameter, so the tear-off and the clause
		''' read and write one JoinConditions dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Finds or creates a condition keyed by column. Without FromJoinClause the key is the bare
		''' column name; with one, it is qualified by that clause's alias. A key already present
		''' returns the stored condition and ignores Operand.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim where As JoinCondition 
			Dim key As String
			
			If FromJoinClause Is Nothing Then
				key = ColumnParameter.Name.Replace("@", "")
			Else
				' Example: alias "C" with parameter "@Contrato_est" gives the key
				' "[C].[Contrato_est]".
				key = "[" + FromJoinClause._joinparameter.JoinedAlias + "]" + "." + "[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
			
			If _joinparameter.JoinConditions.ContainsKey(key) Then
				where = _joinparameter.JoinConditions(key)
			Else
				' The key doubles as the condition's column text, and no table name is given,
				' unlike the conditions built by the tear-off.
				where = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(where)
			End If
			
			Return where
		End Function

		''' <summary>
		''' Caches the tear-off's result; because the tear-off itself reuses dictionary entries, the
		''' cache only avoids a repeated lookup.
		''' </summary>
		Public ReadOnly Property Empresa_est() As JoinCondition 
			Get
				If _Empresa_est_J Is Nothing Then
					_Empresa_est_J = TearOff.Empresa_est
				End If
				Return _Empresa_est_J
			End Get
		End Property

		Public ReadOnly Property Contrato_est() As JoinCondition 
			Get
				If _Contrato_est_J Is Nothing Then
					_Contrato_est_J = TearOff.Contrato_est
				End If
				Return _Contrato_est_J
			End Get
		End Property

		Public ReadOnly Property Item_est() As JoinCondition 
			Get
				If _Item_est_J Is Nothing Then
					_Item_est_J = TearOff.Item_est
				End If
				Return _Item_est_J
			End Get
		End Property

		Public ReadOnly Property Sequencia_est() As JoinCondition 
			Get
				If _Sequencia_est_J Is Nothing Then
					_Sequencia_est_J = TearOff.Sequencia_est
				End If
				Return _Sequencia_est_J
			End Get
		End Property

		Public ReadOnly Property Serv_est() As JoinCondition 
			Get
				If _Serv_est_J Is Nothing Then
					_Serv_est_J = TearOff.Serv_est
				End If
				Return _Serv_est_J
			End Get
		End Property

		Public ReadOnly Property Tipo_est() As JoinCondition 
			Get
				If _Tipo_est_J Is Nothing Then
					_Tipo_est_J = TearOff.Tipo_est
				End If
				Return _Tipo_est_J
			End Get
		End Property

		Public ReadOnly Property CodItem_est() As JoinCondition 
			Get
				If _CodItem_est_J Is Nothing Then
					_CodItem_est_J = TearOff.CodItem_est
				End If
				Return _CodItem_est_J
			End Get
		End Property

		Public ReadOnly Property Qtde_est() As JoinCondition 
			Get
				If _Qtde_est_J Is Nothing Then
					_Qtde_est_J = TearOff.Qtde_est
				End If
				Return _Qtde_est_J
			End Get
		End Property

		Public ReadOnly Property Usuario_est() As JoinCondition 
			Get
				If _Usuario_est_J Is Nothing Then
					_Usuario_est_J = TearOff.Usuario_est
				End If
				Return _Usuario_est_J
			End Get
		End Property

		Private _Empresa_est_J As JoinCondition = Nothing
		Private _Contrato_est_J As JoinCondition = Nothing
		Private _Item_est_J As JoinCondition = Nothing
		Private _Sequencia_est_J As JoinCondition = Nothing
		Private _Serv_est_J As JoinCondition = Nothing
		Private _Tipo_est_J As JoinCondition = Nothing
		Private _CodItem_est_J As JoinCondition = Nothing
		Private _Qtde_est_J As JoinCondition = Nothing
		Private _Usuario_est_J As JoinCondition = Nothing

		''' <summary>
		''' Binds the clause to an existing JoinParameter; every later call in this class reads or
		''' changes that object.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' Clears the shared dictionary and every cached condition together; clearing only the
		''' dictionary would let cached properties return conditions no longer in the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_est_J = Nothing
			_Contrato_est_J = Nothing
			_Item_est_J = Nothing
			_Sequencia_est_J = Nothing
			_Serv_est_J = Nothing
			_Tipo_est_J = Nothing
			_CodItem_est_J = Nothing
			_Qtde_est_J = Nothing
			_Usuario_est_J = Nothing
		End Sub
		
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause wrapper over the stored JoinParameter on every read, or Nothing
		''' when no join has that alias. Cached conditions live only in that wrapper, but conditions
		''' added through it stay in the JoinParameter.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				Dim clause As JoinClause
				If MyBase.Contains(JoinedAlias) Then
					clause = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					clause = Nothing
				End If
				Return clause
			End Get
		End Property

	End Class
	#End Region		

	''' <summary>
	''' Created on first use of Joins and kept for the entity's lifetime.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get	
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				' SetJoins runs only when the proxy is first created, so the Query stays linked to
				' this single proxy instance.
				Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
	
	End Class
