' Maps the VincProcVend table onto an ADO recordset entity that reads and writes rows by a
' five-column composite key (Empresa_Vpv, ObraProc_Vpv, ObraVen_Vpv, Proc_Vpv, Venda_Vpv) plus one
' non-key column, EmpresaProc_Vpv. Loading goes through the base LoadFromSql, and the base class
' asks the Get*Command overrides for INSERT, UPDATE and DELETE text built from the shared
' Parameters factory. The info-object methods validate first, then call the base operation, and
' Delete also removes the matching row from the loaded recordset. The nested Where, Aggregate and
' Joins helpers are created lazily and register their conditions on the base Query.
Imports System
Imports System.Collections.Specialized
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

Public MustInherit Class _VincProcVend
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column; each typed accessor passes its slot to GetField together
	''' with the column name.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Lazily created by the Where property and kept for the life of the entity, so conditions
	''' added through it accumulate until WhereClauseReset.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created once by the Joins property, which also hands it to Query.SetJoins; later reads reuse
	''' the same proxy.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	Private _columnNamesCOM As VincProcVendColumnNames

	Public Sub New()
		' QuerySource is used as the table name in every SQL text this class builds, so it must be
		' set before any load or command is generated.
		Me.QuerySource = "VincProcVend"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim listParams As ListDictionary = Nothing
		' No parameters are passed, so the statement is a plain text command that returns every
		' column of every row.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listParams, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The key arguments are placed in a parameter list in the order Empresa, Venda, ObraVen, Proc,
	''' ObraProc, and that list is used both to build a declaration prefix and as the parameter
	''' values. The result is the Boolean from LoadFromSql.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_Vpv As Short, ByVal ObraProc_Vpv As String, ByVal ObraVen_Vpv As String, ByVal Proc_Vpv As Integer, ByVal Venda_Vpv As Integer) As Boolean
		Dim listParams As ListDictionary = New ListDictionary()
		Dim whereText As String = ""
		listParams.Add(Parameters.Empresa_Vpv, Empresa_Vpv)
		listParams.Add(Parameters.Venda_Vpv, Venda_Vpv)
		listParams.Add(Parameters.ObraVen_Vpv, ObraVen_Vpv)
		listParams.Add(Parameters.Proc_Vpv, Proc_Vpv)
		listParams.Add(Parameters.ObraProc_Vpv, ObraProc_Vpv)
		' The declaration text from CriaDeclaracaoParametros is produced from the list above, so
		' it must be built after all five Add calls and before the SELECT is appended.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listParams)
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereText
		' whereText is still empty when the SELECT is concatenated above, so the key condition
		' reaches the statement only through the concatenation in the LoadFromSql call below.
		whereText = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & whereText, listParams, CommandTypeEnum.adCmdText)
	End Function

	Public Function ColumnNamesCOM() As VincProcVendColumnNames
		' Created on first call and then reused, so every caller gets the same
		' VincProcVendColumnNames instance.
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New VincProcVendColumnNames()
		End If
		Return _columnNamesCOM
	End Function

	Public Overridable Property Empresa_Vpv() As Short
		Get
			' Typed accessors read and write the current row through GetField, so they act on
			' whatever row the cursor is positioned on.
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_Vpv, "Empresa_Vpv"))
		End Get
		Set(ByVal value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_Vpv, "Empresa_Vpv"), value)
		End Set
	End Property

	Public Overridable Property Venda_Vpv() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Venda_Vpv, "Venda_Vpv"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Venda_Vpv, "Venda_Vpv"), value)
		End Set
	End Property

	Public Overridable Property ObraVen_Vpv() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraVen_Vpv, "ObraVen_Vpv"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraVen_Vpv, "ObraVen_Vpv"), value)
		End Set
	End Property

	Public Overridable Property Proc_Vpv() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Proc_Vpv, "Proc_Vpv"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Proc_Vpv, "Proc_Vpv"), value)
		End Set
	End Property

	Public Overridable Property ObraProc_Vpv() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraProc_Vpv, "ObraProc_Vpv"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraProc_Vpv, "ObraProc_Vpv"), value)
		End Set
	End Property

	Public Overridable Property EmpresaProc_Vpv() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaProc_Vpv, "EmpresaProc_Vpv"))
		End Get
		Set(ByVal value As Short)
			MyBase.SetShort(MyBase.GetField(fields.EmpresaProc_Vpv, "EmpresaProc_Vpv"), value)
		End Set
	End Property

	Public Overridable Property s_Empresa_Vpv() As String
		Get
			Dim result As String
			' A null column reads as String.Empty rather than raising, so callers cannot tell a
			' null from a value whose text form is empty.
			If MyBase.IsColumnNull("Empresa_Vpv") Then
				result = String.Empty
			Else
				result = MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_Vpv, "Empresa_Vpv"))
			End If
			Return result
		End Get
		Set(ByVal value As String)
			' Writing String.Empty stores a database null. Any other text is converted by
			' SetShortAsString and assigned through the typed property, so "12" stores 12.
			If String.Empty = value Then
				MyBase.SetColumnNull("Empresa_Vpv")
			Else
				Empresa_Vpv = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Venda_Vpv() As String
		Get
			Dim result As String
			If MyBase.IsColumnNull("Venda_Vpv") Then
				result = String.Empty
			Else
				result = MyBase.GetIntegerAsString(MyBase.GetField(fields.Venda_Vpv, "Venda_Vpv"))
			End If
			Return result
		End Get
		Set(ByVal value As String)
			' Same null mapping as s_Empresa_Vpv: an empty string clears the column and other text
			' goes through the integer conversion.
			If String.Empty = value Then
				MyBase.SetColumnNull("Venda_Vpv")
			Else
				Venda_Vpv = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObraVen_Vpv() As String
		Get
			Dim result As String
			If MyBase.IsColumnNull("ObraVen_Vpv") Then
				result = String.Empty
			Else
				result = MyBase.GetStringAsString(MyBase.GetField(fields.ObraVen_Vpv, "ObraVen_Vpv"))
			End If
			Return result
		End Get
		Set(ByVal value As String)
			' For the string columns the conversion is SetStringAsString, but the rule is the
			' same: only String.Empty becomes null.
			If String.Empty = value Then
				MyBase.SetColumnNull("ObraVen_Vpv")
			Else
				ObraVen_Vpv = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Proc_Vpv() As String
		Get
			Dim result As String
			If MyBase.IsColumnNull("Proc_Vpv") Then
				result = String.Empty
			Else
				result = MyBase.GetIntegerAsString(MyBase.GetField(fields.Proc_Vpv, "Proc_Vpv"))
			End If
			Return result
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Proc_Vpv")
			Else
				Proc_Vpv = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObraProc_Vpv() As String
		Get
			Dim result As String
			If MyBase.IsColumnNull("ObraProc_Vpv") Then
				result = String.Empty
			Else
				result = MyBase.GetStringAsString(MyBase.GetField(fields.ObraProc_Vpv, "ObraProc_Vpv"))
			End If
			Return result
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("ObraProc_Vpv")
			Else
				ObraProc_Vpv = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpresaProc_Vpv() As String
		Get
			Dim result As String
			If MyBase.IsColumnNull("EmpresaProc_Vpv") Then
				result = String.Empty
			Else
				result = MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaProc_Vpv, "EmpresaProc_Vpv"))
			End If
			Return result
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("EmpresaProc_Vpv")
			Else
				EmpresaProc_Vpv = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public ReadOnly Property Where() As WhereClause
		Get
			' Built on first access with this entity, so all where conditions share this entity's
			' Query.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	Public ReadOnly Property [Aggregate]() As AggregateClause
		Get
			' Same lazy pattern as Where: one AggregateClause per entity, bound to this entity's
			' Query.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Builds the INSERT from the same six parameters that CreateParameters appends, so the column
	''' list and the placeholders always have matching count and order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		Dim columns As StringBuilder = New StringBuilder()
		Dim values As StringBuilder = New StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		For Each param As Parameter In cmd.Parameters
			columns.Append("[")
			' Column names come from parameter names with "@" removed, so "@Empresa_Vpv" becomes
			' "[Empresa_Vpv],".
			columns.Append(param.Name.Replace("@", ""))
			columns.Append("],")
			values.Append("?,")
		Next
		' ToString(0, Length - 1) drops the trailing comma. With six parameters the text is
		' "INSERT INTO [VincProcVend] ([Empresa_Vpv],...,[EmpresaProc_Vpv]) VALUES (?,?,?,?,?,?)".
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
		Return cmd
	End Function

	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' The base GetSQLUpdate builds the statement text from the six parameters appended just
		' before, so those must be appended first.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Only the five key parameters are appended, and EmpresaProc_Vpv is left out; the declaration
	''' prefix is built from these before the DELETE text is appended.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Empresa_Vpv)
		cmd.Parameters.Append(Parameters.Venda_Vpv)
		cmd.Parameters.Append(Parameters.ObraVen_Vpv)
		cmd.Parameters.Append(Parameters.Proc_Vpv)
		cmd.Parameters.Append(Parameters.ObraProc_Vpv)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' The order here fixes the column order of INSERT and the parameter order given to
	''' GetSQLUpdate; adding a column means adding it here and in the Parameters class.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.Empresa_Vpv)
		cmd.Parameters.Append(Parameters.Venda_Vpv)
		cmd.Parameters.Append(Parameters.ObraVen_Vpv)
		cmd.Parameters.Append(Parameters.Proc_Vpv)
		cmd.Parameters.Append(Parameters.ObraProc_Vpv)
		cmd.Parameters.Append(Parameters.EmpresaProc_Vpv)
	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' These five names define the key used by GetWherePrimaryKey and FindByPrimaryKey;
		' EmpresaProc_Vpv is the only column not in it.
		Return New String() {"Empresa_Vpv", "ObraProc_Vpv", "ObraVen_Vpv", "Proc_Vpv", "Venda_Vpv"}
	End Function

	''' <summary>
	''' Positions the cursor by counting MoveNext calls from the first row. An Index of zero or less
	''' stays on the first row. An Index at or beyond RowCount moves RowCount - 1 times, to the last
	''' row. For example, with RowCount = 3, Index 1 lands on the second row and Index 5 makes two
	''' moves.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		' With RowCount = 0, any Index of zero or more takes this branch, and the loop from 0 to
		' -2 runs no times, so only Rewind happens.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				' The proxy is registered with the query once, at creation, so joins added through
				' it become part of that query.
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

#Region "Methods"

    ''' <summary>
    ''' Validation here consists only of the null check below; the exception it raises passes
    ''' unchanged to the caller of Insert, Alter or AddNew.
    ''' </summary>
    Private Sub ValidaDados(objVincProcVendInfo As VincProcVendInfo)
        Try
            ValidaDadosNotNull(objVincProcVendInfo)

        Catch e As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(Empresa_Vpv As Short, ObraProc_Vpv As String, ObraVen_Vpv As String, Proc_Vpv As Integer, Venda_Vpv As Integer)
    End Sub

    ''' <summary>
    ''' Only the two string columns are checked, because the other columns are value types in the
    ''' info object and cannot be Nothing.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objVincProcVendInfo As VincProcVendInfo)
        Dim colunasNOTNULL As String = ""
        Try
            If (objVincProcVendInfo.ObraVen_Vpv Is Nothing) Then
                colunasNOTNULL &= "ObraVen_Vpv,"
            End If
            If (objVincProcVendInfo.ObraProc_Vpv Is Nothing) Then
                colunasNOTNULL &= "ObraProc_Vpv,"
            End If
            If (colunasNOTNULL <> "") Then
                ' The offending names are joined with trailing commas; if both are Nothing, the
                ' text passed is "ObraVen_Vpv,ObraProc_Vpv,".
                Throw New ExceptionValoresInvalidos("", colunasNOTNULL)
            End If
        Catch e As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works only on the loaded recordset. If a row with the same key is already loaded, it becomes
    ''' current and is overwritten; otherwise a new row is appended. The six columns are then copied
    ''' onto the current row.
    ''' </summary>
    Public Overloads Sub AddNew(objVincProcVendInfo As VincProcVendInfo)
        Try
            ValidaDados(objVincProcVendInfo)
            ' FindByPrimaryKey is called only when rows are loaded; an empty recordset always
            ' takes the MyBase.AddNew path.
            If (Me.RowCount <> 0) Then
                MyBase.FindByPrimaryKey(objVincProcVendInfo)
                ' EOF after the search means no row has this key, so a new row is appended; if a
                ' row is found, the cursor stays on it and the assignments below update it.
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            Me.Empresa_Vpv = objVincProcVendInfo.Empresa_Vpv
            Me.Venda_Vpv = objVincProcVendInfo.Venda_Vpv
            Me.ObraVen_Vpv = objVincProcVendInfo.ObraVen_Vpv
            Me.Proc_Vpv = objVincProcVendInfo.Proc_Vpv
            Me.ObraProc_Vpv = objVincProcVendInfo.ObraProc_Vpv
            Me.EmpresaProc_Vpv = objVincProcVendInfo.EmpresaProc_Vpv

        Catch e As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Insert(objVincProcVendInfo As VincProcVendInfo)
        Try
            ValidaDados(objVincProcVendInfo)
            ' Validation runs first, so invalid data raises before the base Insert is reached.
            MyBase.Insert(objVincProcVendInfo)
        Catch e As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Alter(objVincProcVendInfo As VincProcVendInfo)
        Try
            ValidaDados(objVincProcVendInfo)
            ' Same order as Insert: the null check, then the base Alter with the same info object.
            MyBase.Alter(objVincProcVendInfo)
        Catch e As Exception
            Throw
        End Try
    End Sub

#Region "_delete_"
    ''' <summary>
    ''' Builds an info object from the five key values and sends it to the Delete overload below;
    ''' EmpresaProc_Vpv keeps its default because the key does not use it.
    ''' </summary>
    Public Overloads Sub Delete(Empresa_Vpv As Short, ObraProc_Vpv As String, ObraVen_Vpv As String, Proc_Vpv As Integer, Venda_Vpv As Integer)
        Try
            ValidaDELETE(Empresa_Vpv, ObraProc_Vpv, ObraVen_Vpv, Proc_Vpv, Venda_Vpv)
            Dim objInfo As VincProcVendInfo = New VincProcVendInfo
            objInfo.Empresa_Vpv = Empresa_Vpv
            objInfo.Venda_Vpv = Venda_Vpv
            objInfo.ObraVen_Vpv = ObraVen_Vpv
            objInfo.Proc_Vpv = Proc_Vpv
            objInfo.ObraProc_Vpv = ObraProc_Vpv
            Me.Delete(objInfo)

        Catch e As Exception
            Throw
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' Deletes through the base class, then keeps the loaded recordset in step by removing the row
    ''' with the same key from it, if that row is present.
    ''' </summary>
    Public Overloads Sub Delete(objVincProcVendInfo As VincProcVendInfo)
        Dim objMemVincProcVend As VincProcVend = New VincProcVend()
        Try
            ValidaDELETE(objVincProcVendInfo.Empresa_Vpv, objVincProcVendInfo.ObraProc_Vpv, objVincProcVendInfo.ObraVen_Vpv, objVincProcVendInfo.Proc_Vpv, objVincProcVendInfo.Venda_Vpv)
            MyBase.Delete(objVincProcVendInfo)
            ' The recordset is searched only when it holds rows; with nothing loaded, the base
            ' Delete is the whole operation.
            If (Me.RowCount <> 0) Then
                ' Position and filter are saved before FindByPrimaryKey moves the cursor, and
                ' RestaurarPosicaoFiltro puts them back afterwards.
                Me.ArmazenarPosicaoEFiltro()
                Dim objInfo As VincProcVendInfo = New VincProcVendInfo
                objInfo.Empresa_Vpv = objVincProcVendInfo.Empresa_Vpv
                objInfo.Venda_Vpv = objVincProcVendInfo.Venda_Vpv
                objInfo.ObraVen_Vpv = objVincProcVendInfo.ObraVen_Vpv
                objInfo.Proc_Vpv = objVincProcVendInfo.Proc_Vpv
                objInfo.ObraProc_Vpv = objVincProcVendInfo.ObraProc_Vpv
                MyBase.FindByPrimaryKey(objInfo)
                If (Not Me.DefaultView.EOF) Then
                    ' The current row is deleted and the change is accepted at once, so the local
                    ' recordset does not hold a pending delete for a row the base Delete has
                    ' already handled.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch e As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' With no current row (BOF or EOF true), this returns a new info object with default values
    ''' instead of reading fields.
    ''' </summary>
    Public Function GetInfoData() As VincProcVendInfo
        Dim objVincProcVendInfo As VincProcVendInfo = New VincProcVendInfo
        If (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
        Else
            ' Each value is read through the typed getters, so the object reflects the row under
            ' the cursor at the moment of the call.
            objVincProcVendInfo.Empresa_Vpv = Me.Empresa_Vpv
            objVincProcVendInfo.Venda_Vpv = Me.Venda_Vpv
            objVincProcVendInfo.ObraVen_Vpv = Me.ObraVen_Vpv
            objVincProcVendInfo.Proc_Vpv = Me.Proc_Vpv
            objVincProcVendInfo.ObraProc_Vpv = Me.ObraProc_Vpv
            objVincProcVendInfo.EmpresaProc_Vpv = Me.EmpresaProc_Vpv
        End If
        Return objVincProcVendInfo
    End Function

#End Region

	''' <summary>
	''' A factory for ADO parameters, one per column, with SQL type and size. Each read calls
	''' CriaADODBAParameter again, so each command gets its own parameter object.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Sub New()
		End Sub

		Public Shared ReadOnly Property Empresa_Vpv() As Parameter
			Get
				' SmallInt and Int columns pass a size of 0; only the VarChar columns below give a
				' size, which is 5.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Vpv", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Venda_Vpv() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Venda_Vpv", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ObraVen_Vpv() As Parameter
			Get
				' VarChar with size 5; ObraProc_Vpv uses the same type and size.
				Return UAUADODBUtil.CriaADODBAParameter("@ObraVen_Vpv", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Proc_Vpv() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Proc_Vpv", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ObraProc_Vpv() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraProc_Vpv", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaProc_Vpv() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaProc_Vpv", SqlDbType.SmallInt, 0)
			End Get
		End Property

	End Class

	''' <summary>
	''' Returns the column names through instance properties, because the class is exposed to COM;
	''' ColumnNamesCOM hands out one shared instance.
	''' </summary>
	<ComClass()> _
	Public Class VincProcVendColumnNames

		Public Sub New()
		End Sub

		Public ReadOnly Property Empresa_Vpv() As String
			Get
				Return "Empresa_Vpv"
			End Get
		End Property

		Public ReadOnly Property Venda_Vpv() As String
			Get
				Return "Venda_Vpv"
			End Get
		End Property

		Public ReadOnly Property ObraVen_Vpv() As String
			Get
				Return "ObraVen_Vpv"
			End Get
		End Property

		Public ReadOnly Property Proc_Vpv() As String
			Get
				Return "Proc_Vpv"
			End Get
		End Property

		Public ReadOnly Property ObraProc_Vpv() As String
			Get
				Return "ObraProc_Vpv"
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_Vpv() As String
			Get
				Return "EmpresaProc_Vpv"
			End Get
		End Property

	End Class

	''' <summary>
	''' Constant column names used by the where and aggregate tear-offs; each must match the table
	''' column and the Parameters name without "@".
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const Empresa_Vpv As String = "Empresa_Vpv"
		Public Const Venda_Vpv As String = "Venda_Vpv"
		Public Const ObraVen_Vpv As String = "ObraVen_Vpv"
		Public Const Proc_Vpv As String = "Proc_Vpv"
		Public Const ObraProc_Vpv As String = "ObraProc_Vpv"
		Public Const EmpresaProc_Vpv As String = "EmpresaProc_Vpv"

		Public Sub New()
		End Sub
	End Class

	''' <summary>
	''' A plain holder of Field slots with no logic; GetField reads and sets these slots through the
	''' fields instance.
	''' </summary>
	Private Class MyFields
		Private _Empresa_Vpv As Field
		Private _Venda_Vpv As Field
		Private _ObraVen_Vpv As Field
		Private _Proc_Vpv As Field
		Private _ObraProc_Vpv As Field
		Private _EmpresaProc_Vpv As Field

		Public Sub New()
		End Sub

		Public Property Empresa_Vpv() As Field
			Get
				Return _Empresa_Vpv
			End Get
			Set(ByVal value As Field)
				_Empresa_Vpv = value
			End Set
		End Property

		Public Property Venda_Vpv() As Field
			Get
				Return _Venda_Vpv
			End Get
			Set(ByVal value As Field)
				_Venda_Vpv = value
			End Set
		End Property

		Public Property ObraVen_Vpv() As Field
			Get
				Return _ObraVen_Vpv
			End Get
			Set(ByVal value As Field)
				_ObraVen_Vpv = value
			End Set
		End Property

		Public Property Proc_Vpv() As Field
			Get
				Return _Proc_Vpv
			End Get
			Set(ByVal value As Field)
				_Proc_Vpv = value
			End Set
		End Property

		Public Property ObraProc_Vpv() As Field
			Get
				Return _ObraProc_Vpv
			End Get
			Set(ByVal value As Field)
				_ObraProc_Vpv = value
			End Set
		End Property

		Public Property EmpresaProc_Vpv() As Field
			Get
				Return _EmpresaProc_Vpv
			End Get
			Set(ByVal value As Field)
				_EmpresaProc_Vpv = value
			End Set
		End Property
	End Class

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality conditions on this entity's Query, one per column. Each column's first
    ''' condition is cached, so reading a property again returns the same condition instead of
    ''' adding another one.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

#Region "TearOff's"
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
	
			Public ReadOnly Property Empresa_Vpv() As WhereParameter
				Get
					' Each read of a tear-off property creates a new Equal condition and registers
					' it on the query, so reading it twice adds two conditions; the cached
					' properties below avoid this.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_Vpv, Parameters.Empresa_Vpv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Venda_Vpv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Venda_Vpv, Parameters.Venda_Vpv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraVen_Vpv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraVen_Vpv, Parameters.ObraVen_Vpv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Proc_Vpv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Proc_Vpv, Parameters.Proc_Vpv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraProc_Vpv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraProc_Vpv, Parameters.ObraProc_Vpv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaProc_Vpv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaProc_Vpv, Parameters.EmpresaProc_Vpv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
#End Region	

		Public ReadOnly Property Empresa_Vpv() As WhereParameter 
			Get
				' Cached on first read, so a later read returns the condition already registered
				' rather than adding a duplicate.
				If _Empresa_Vpv_W Is Nothing Then
					_Empresa_Vpv_W = TearOff.Empresa_Vpv
				End If
				Return _Empresa_Vpv_W
			End Get
		End Property

		Public ReadOnly Property Venda_Vpv() As WhereParameter 
			Get
				If _Venda_Vpv_W Is Nothing Then
					_Venda_Vpv_W = TearOff.Venda_Vpv
				End If
				Return _Venda_Vpv_W
			End Get
		End Property

		Public ReadOnly Property ObraVen_Vpv() As WhereParameter 
			Get
				If _ObraVen_Vpv_W Is Nothing Then
					_ObraVen_Vpv_W = TearOff.ObraVen_Vpv
				End If
				Return _ObraVen_Vpv_W
			End Get
		End Property

		Public ReadOnly Property Proc_Vpv() As WhereParameter 
			Get
				If _Proc_Vpv_W Is Nothing Then
					_Proc_Vpv_W = TearOff.Proc_Vpv
				End If
				Return _Proc_Vpv_W
			End Get
		End Property

		Public ReadOnly Property ObraProc_Vpv() As WhereParameter 
			Get
				If _ObraProc_Vpv_W Is Nothing Then
					_ObraProc_Vpv_W = TearOff.ObraProc_Vpv
				End If
				Return _ObraProc_Vpv_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_Vpv() As WhereParameter 
			Get
				If _EmpresaProc_Vpv_W Is Nothing Then
					_EmpresaProc_Vpv_W = TearOff.EmpresaProc_Vpv
				End If
				Return _EmpresaProc_Vpv_W
			End Get
		End Property

		''' <summary>
		''' The caches and the query's where list are cleared together; clearing only one side would
		''' leave cached properties pointing at conditions no longer in the query, or the reverse.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_Vpv_W = Nothing
			_Venda_Vpv_W = Nothing
			_ObraVen_Vpv_W = Nothing
			_Proc_Vpv_W = Nothing
			_ObraProc_Vpv_W = Nothing
			_EmpresaProc_Vpv_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _Empresa_Vpv_W As WhereParameter = Nothing
		Private _Venda_Vpv_W As WhereParameter = Nothing
		Private _ObraVen_Vpv_W As WhereParameter = Nothing
		Private _Proc_Vpv_W As WhereParameter = Nothing
		Private _ObraProc_Vpv_W As WhereParameter = Nothing
		Private _EmpresaProc_Vpv_W As WhereParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

    End Class

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters: the tear-off registers a new parameter on each
    ''' read, and the cached properties register each column once.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

#Region "AggregateParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_Vpv() As AggregateParameter
				Get
					' The aggregate parameter carries only the column name and the typed
					' parameter; the local is called where, but it is added with
					' AddAggregateParameter.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Vpv, Parameters.Empresa_Vpv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Venda_Vpv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Venda_Vpv, Parameters.Venda_Vpv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraVen_Vpv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraVen_Vpv, Parameters.ObraVen_Vpv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Proc_Vpv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Proc_Vpv, Parameters.Proc_Vpv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraProc_Vpv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraProc_Vpv, Parameters.ObraProc_Vpv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaProc_Vpv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaProc_Vpv, Parameters.EmpresaProc_Vpv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
#End Region	

		Public ReadOnly Property Empresa_Vpv() As AggregateParameter 
			Get
				If _Empresa_Vpv_W Is Nothing Then
					_Empresa_Vpv_W = TearOff.Empresa_Vpv
				End If
				Return _Empresa_Vpv_W
			End Get
		End Property

		Public ReadOnly Property Venda_Vpv() As AggregateParameter 
			Get
				If _Venda_Vpv_W Is Nothing Then
					_Venda_Vpv_W = TearOff.Venda_Vpv
				End If
				Return _Venda_Vpv_W
			End Get
		End Property

		Public ReadOnly Property ObraVen_Vpv() As AggregateParameter 
			Get
				If _ObraVen_Vpv_W Is Nothing Then
					_ObraVen_Vpv_W = TearOff.ObraVen_Vpv
				End If
				Return _ObraVen_Vpv_W
			End Get
		End Property

		Public ReadOnly Property Proc_Vpv() As AggregateParameter 
			Get
				If _Proc_Vpv_W Is Nothing Then
					_Proc_Vpv_W = TearOff.Proc_Vpv
				End If
				Return _Proc_Vpv_W
			End Get
		End Property

		Public ReadOnly Property ObraProc_Vpv() As AggregateParameter 
			Get
				If _ObraProc_Vpv_W Is Nothing Then
					_ObraProc_Vpv_W = TearOff.ObraProc_Vpv
				End If
				Return _ObraProc_Vpv_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_Vpv() As AggregateParameter 
			Get
				If _EmpresaProc_Vpv_W Is Nothing Then
					_EmpresaProc_Vpv_W = TearOff.EmpresaProc_Vpv
				End If
				Return _EmpresaProc_Vpv_W
			End Get
		End Property

		''' <summary>
		''' The six caches are cleared along with FlushAggregateParameters, so the next property
		''' read registers a fresh aggregate.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_Vpv_W = Nothing
		_Venda_Vpv_W = Nothing
		_ObraVen_Vpv_W = Nothing
		_Proc_Vpv_W = Nothing
		_ObraProc_Vpv_W = Nothing
		_EmpresaProc_Vpv_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _Empresa_Vpv_W As AggregateParameter = Nothing
		Private _Venda_Vpv_W As AggregateParameter = Nothing
		Private _ObraVen_Vpv_W As AggregateParameter = Nothing
		Private _Proc_Vpv_W As AggregateParameter = Nothing
		Private _ObraProc_Vpv_W As AggregateParameter = Nothing
		Private _EmpresaProc_Vpv_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

    End Class
#End Region	

	''' <summary>
	''' Wraps one JoinParameter from the joins list and lets callers add join conditions on it,
	''' either by column through cached properties or by explicit parameter through
	''' AddJoinCondition.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		Private _Empresa_Vpv_J As JoinCondition = Nothing
		Private _Venda_Vpv_J As JoinCondition = Nothing
		Private _ObraVen_Vpv_J As JoinCondition = Nothing
		Private _Proc_Vpv_J As JoinCondition = Nothing
		Private _ObraProc_Vpv_J As JoinCondition = Nothing
		Private _EmpresaProc_Vpv_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' The condition dictionary and the six caches are cleared together, so a cached property
		''' cannot return a condition that has been removed from the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_Vpv_J = Nothing
			_Venda_Vpv_J = Nothing
			_ObraVen_Vpv_J = Nothing
			_Proc_Vpv_J = Nothing
			_ObraProc_Vpv_J = Nothing
			_EmpresaProc_Vpv_J = Nothing
		End Sub

		''' <summary>
		''' Returns an existing condition for the same column name, or creates one with the given
		''' operand (Equal by default). The operand is used only when the condition is new.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condition As JoinCondition
			Dim columnName As String
			If FromJoinClause Is Nothing Then
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				' With another join clause given, the name is qualified by that join's alias;
				' alias "V" and parameter "@Proc_Vpv" give "[V].[Proc_Vpv]". Without one, the name
				' is just "Proc_Vpv".
				columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			' The qualified or bare column name is the dictionary key, so conditions on the same
			' column under different aliases are kept apart.
			If _joinparameter.JoinConditions.ContainsKey(columnName) Then
				condition = _joinparameter.JoinConditions(columnName)
			Else
				condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condition)
			End If
			Return condition
		End Function

		Public ReadOnly Property Empresa_Vpv() As JoinCondition
			Get
				If _Empresa_Vpv_J Is Nothing Then
					_Empresa_Vpv_J = TearOff.Empresa_Vpv
				End If
				Return _Empresa_Vpv_J
			End Get
		End Property

		Public ReadOnly Property Venda_Vpv() As JoinCondition
			Get
				If _Venda_Vpv_J Is Nothing Then
					_Venda_Vpv_J = TearOff.Venda_Vpv
				End If
				Return _Venda_Vpv_J
			End Get
		End Property

		Public ReadOnly Property ObraVen_Vpv() As JoinCondition
			Get
				If _ObraVen_Vpv_J Is Nothing Then
					_ObraVen_Vpv_J = TearOff.ObraVen_Vpv
				End If
				Return _ObraVen_Vpv_J
			End Get
		End Property

		Public ReadOnly Property Proc_Vpv() As JoinCondition
			Get
				If _Proc_Vpv_J Is Nothing Then
					_Proc_Vpv_J = TearOff.Proc_Vpv
				End If
				Return _Proc_Vpv_J
			End Get
		End Property

		Public ReadOnly Property ObraProc_Vpv() As JoinCondition
			Get
				If _ObraProc_Vpv_J Is Nothing Then
					_ObraProc_Vpv_J = TearOff.ObraProc_Vpv
				End If
				Return _ObraProc_Vpv_J
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_Vpv() As JoinCondition
			Get
				If _EmpresaProc_Vpv_J Is Nothing Then
					_EmpresaProc_Vpv_J = TearOff.EmpresaProc_Vpv
				End If
				Return _EmpresaProc_Vpv_J
			End Get
		End Property

		''' <summary>
		''' Looks up or creates conditions keyed by the bare column name and tags new ones with
		''' "VincProcVend"; since it checks the dictionary first, a second read returns the stored
		''' condition.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Private _clause As JoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				_clause = clause
			End Sub

			Public ReadOnly Property Empresa_Vpv() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("Empresa_Vpv") Then
						condition = _clause.JoinConditions("Empresa_Vpv")
					Else
						' This key is the same bare name that AddJoinCondition uses when called
						' without a FromJoinClause, so the two paths share one entry for that
						' column.
						condition = New JoinCondition("Empresa_Vpv", Parameters.Empresa_Vpv, "", WhereParameter.Operand.Equal, False, Nothing, "VincProcVend")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Venda_Vpv() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("Venda_Vpv") Then
						condition = _clause.JoinConditions("Venda_Vpv")
					Else
						condition = New JoinCondition("Venda_Vpv", Parameters.Venda_Vpv, "", WhereParameter.Operand.Equal, False, Nothing, "VincProcVend")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property ObraVen_Vpv() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("ObraVen_Vpv") Then
						condition = _clause.JoinConditions("ObraVen_Vpv")
					Else
						condition = New JoinCondition("ObraVen_Vpv", Parameters.ObraVen_Vpv, "", WhereParameter.Operand.Equal, False, Nothing, "VincProcVend")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Proc_Vpv() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("Proc_Vpv") Then
						condition = _clause.JoinConditions("Proc_Vpv")
					Else
						condition = New JoinCondition("Proc_Vpv", Parameters.Proc_Vpv, "", WhereParameter.Operand.Equal, False, Nothing, "VincProcVend")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property ObraProc_Vpv() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("ObraProc_Vpv") Then
						condition = _clause.JoinConditions("ObraProc_Vpv")
					Else
						condition = New JoinCondition("ObraProc_Vpv", Parameters.ObraProc_Vpv, "", WhereParameter.Operand.Equal, False, Nothing, "VincProcVend")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property EmpresaProc_Vpv() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("EmpresaProc_Vpv") Then
						condition = _clause.JoinConditions("EmpresaProc_Vpv")
					Else
						condition = New JoinCondition("EmpresaProc_Vpv", Parameters.EmpresaProc_Vpv, "", WhereParameter.Operand.Equal, False, Nothing, "VincProcVend")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

		End Class
	End Class

	''' <summary>
	''' The joins list returned by the entity's Joins property; its indexer wraps stored join
	''' parameters in JoinClause objects.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		Public Sub New()
		End Sub

		''' <summary>
		''' Each read creates a new JoinClause over the stored parameter, so that wrapper's cached
		''' properties start empty. The conditions themselves live in the JoinParameter and are
		''' found again through its dictionary. An unknown alias returns Nothing.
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

End Class
