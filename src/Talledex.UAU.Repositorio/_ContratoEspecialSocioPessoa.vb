' Maps the ContratoEspecialSocioPessoa table to a row-based entity built on SqlClientEntity, with
' its composite key CodPes_cesp, Empresa_cesp and NumContrato_ce. Typed properties read and write
' the current row's columns through the base class; the s_ variants convert to and from strings
' and treat an empty string as null. Parameters builds the ADODB parameter for each column, and
' those parameters drive the generated INSERT, UPDATE and DELETE commands as well as the where,
' aggregate and join conditions. Where, Aggregate and Joins are created lazily on first access,
' and each registers the conditions it hands out with the entity's Query. JoinsProxy, JoinClause
' and its tear-off object resolve join conditions through a dictionary keyed by column name.
Imports System
Imports talledex.uau.info
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DataHelper
Imports Talledex.UAU.DAL.UAUADODBUtil
Imports UAUADODB
Imports Microsoft.VisualBasic
Imports System.Reflection
Imports System.Text
Imports System.Collections.Specialized
Imports System.Data
Imports System.Runtime.InteropServices
Public MustInherit Class _ContratoEspecialSocioPessoa
	Inherits Talledex.UAU.DAL.SqlClientEntity
''' <summary>
''' Holds one Field slot per column. Every typed property passes its slot together with the column
''' name to GetField, so both must stay in step when a column is added.
''' </summary>
Private fields As New MyFields()
''' <summary>
''' Null until the Where property is first read. After that the same WhereClause instance is reused
''' for the entity's lifetime.
''' </summary>
Private _whereClause As WhereClause = Nothing
''' <summary>
''' Created on the first read of Aggregate and then reused, in the same way as _whereClause.
''' </summary>
Private _aggregateClause As AggregateClause = Nothing
''' <summary>
''' Created on the first read of Joins, which is also the only place the instance is handed to
''' Query.SetJoins.
''' </summary>
Private _joins As JoinsProxy = Nothing
''' <summary>
''' querySource is the table name used by LoadAll, LoadByPrimaryKey, the generated commands and
''' every where condition, so it must be set before any of these run.
''' </summary>
Sub New
		Me.querySource = "ContratoEspecialSocioPessoa"
	End sub
	
Public Overrides Sub AddNew()
	MyBase.AddNew()
End Sub
	
''' <summary>
''' Passes Nothing for the parameter list because the statement has no placeholders. The table name
''' is appended without brackets, unlike in the other statements.
''' </summary>
Public Function LoadAll() As Boolean
	Dim params As ListDictionary = Nothing
	Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, params)
End Function

''' <summary>
''' The key values go into params keyed by the column's ADODB parameter. CriaDeclaracaoParametros
''' turns that list into a declaration prefix, the SELECT follows it, and GetWherePrimaryKey
''' supplies the key condition. The Boolean comes straight from LoadFromSql.
''' </summary>
Public Overridable Function LoadByPrimaryKey(ByVal CodPes_cesp As Integer, ByVal Empresa_cesp As Short, ByVal NumContrato_ce As Integer) As Boolean

		Dim params As ListDictionary = New ListDictionary()
		Dim sql As String = String.Empty
		params.Add(_ContratoEspecialSocioPessoa.Parameters.CodPes_cesp, CodPes_cesp)
		params.Add(_ContratoEspecialSocioPessoa.Parameters.Empresa_cesp, Empresa_cesp)
		params.Add(_ContratoEspecialSocioPessoa.Parameters.NumContrato_ce, NumContrato_ce)
		' The declaration text must come before SELECT so that the placeholders in the WHERE part
		' are declared when the batch runs.
		sql = UAUADODBUtil.CriaDeclaracaoParametros(params) & "SELECT * FROM [" & Me.QuerySource & "] WHERE "


		sql = sql + Me.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql, params)
	End Function

''' <summary>
''' Cache for ColumnNamesCOM. It stays Nothing until the first call creates one instance, which is
''' then reused.
''' </summary>
PRIVATE WR_CODE As ContratoEspecialSocioPessoaColumnNames
Public Function ColumnNamesCOM() As ContratoEspecialSocioPessoaColumnNames 
	If ( WR_CODE Is Nothing) Then WR_CODE = New ContratoEspecialSocioPessoaColumnNames()
	Return WR_CODE 
End Function
''' <summary>
''' Every typed property follows this pattern. The getter and setter resolve the column through
''' GetField with the MyFields slot and the column name, and the base Get/Set helper for the
''' column's type does the conversion.
''' </summary>
Public Overridable Property CodPes_cesp As Integer
	Get
		Return MyBase.GetInteger(Me.GetField(fields.CodPes_cesp,"CodPes_cesp"))
	End Get
	Set
		MyBase.SetInteger(Me.GetField(fields.CodPes_cesp,"CodPes_cesp"), Value)
	End Set
End Property

Public Overridable Property Empresa_cesp As Short
	Get
		Return MyBase.GetShort(Me.GetField(fields.Empresa_cesp,"Empresa_cesp"))
	End Get
	Set
		MyBase.SetShort(Me.GetField(fields.Empresa_cesp,"Empresa_cesp"), Value)
	End Set
End Property

Public Overridable Property UsrCad_cesp As String
	Get
		Return MyBase.GetString(Me.GetField(fields.UsrCad_cesp,"UsrCad_cesp"))
	End Get
	Set
		MyBase.SetString(Me.GetField(fields.UsrCad_cesp,"UsrCad_cesp"), Value)
	End Set
End Property

''' <summary>
''' DataCad_cesp is the column ValidaDados checks against a fixed midnight value, so a row whose
''' date was never assigned fails validation on AddNew, Insert and Alter.
''' </summary>
Public Overridable Property DataCad_cesp As Date
	Get
		Return MyBase.GetDateTime(Me.GetField(fields.DataCad_cesp,"DataCad_cesp"))
	End Get
	Set
		MyBase.SetDateTime(Me.GetField(fields.DataCad_cesp,"DataCad_cesp"), Value)
	End Set
End Property

Public Overridable Property NumContrato_ce As Integer
	Get
		Return MyBase.GetInteger(Me.GetField(fields.NumContrato_ce,"NumContrato_ce"))
	End Get
	Set
		MyBase.SetInteger(Me.GetField(fields.NumContrato_ce,"NumContrato_ce"), Value)
	End Set
End Property

Public Overridable Property ObraInsumo_cesp As String
	Get
		Return MyBase.GetString(Me.GetField(fields.ObraInsumo_cesp,"ObraInsumo_cesp"))
	End Get
	Set
		MyBase.SetString(Me.GetField(fields.ObraInsumo_cesp,"ObraInsumo_cesp"), Value)
	End Set
End Property

Public Overridable Property ItemProcesso_cesp As String
	Get
		Return MyBase.GetString(Me.GetField(fields.ItemProcesso_cesp,"ItemProcesso_cesp"))
	End Get
	Set
		MyBase.SetString(Me.GetField(fields.ItemProcesso_cesp,"ItemProcesso_cesp"), Value)
	End Set
End Property

Public Overridable Property InsumoPlanejado_cesp As String
	Get
		Return MyBase.GetString(Me.GetField(fields.InsumoPlanejado_cesp,"InsumoPlanejado_cesp"))
	End Get
	Set
		MyBase.SetString(Me.GetField(fields.InsumoPlanejado_cesp,"InsumoPlanejado_cesp"), Value)
	End Set
End Property

Public Overridable Property Produto_cesp As Integer
	Get
		Return MyBase.GetInteger(Me.GetField(fields.Produto_cesp,"Produto_cesp"))
	End Get
	Set
		MyBase.SetInteger(Me.GetField(fields.Produto_cesp,"Produto_cesp"), Value)
	End Set
End Property

Public Overridable Property Contrato_cesp As Integer
	Get
		Return MyBase.GetInteger(Me.GetField(fields.Contrato_cesp,"Contrato_cesp"))
	End Get
	Set
		MyBase.SetInteger(Me.GetField(fields.Contrato_cesp,"Contrato_cesp"), Value)
	End Set
End Property

Public Overridable Property Item_cesp As String
	Get
		Return MyBase.GetString(Me.GetField(fields.Item_cesp,"Item_cesp"))
	End Get
	Set
		MyBase.SetString(Me.GetField(fields.Item_cesp,"Item_cesp"), Value)
	End Set
End Property

Public Overridable Property Comp_cesp As String
	Get
		Return MyBase.GetString(Me.GetField(fields.Comp_cesp,"Comp_cesp"))
	End Get
	Set
		MyBase.SetString(Me.GetField(fields.Comp_cesp,"Comp_cesp"), Value)
	End Set
End Property

''' <summary>
''' The string form of each column works the same way. Reading a null column gives String.Empty.
''' Writing String.Empty sets the column to null and returns. Any other text is converted by the
''' matching base SetXAsString helper and assigned through the typed property. For example,
''' s_CodPes_cesp = "" makes the column null, and reading s_CodPes_cesp afterwards gives "".
''' </summary>
Public Overridable Property s_CodPes_cesp As String
	Get
		If Me.IsColumnNull("CodPes_cesp") Then Return String.Empty
		Return MyBase.GetIntegerAsString(Me.GetField(fields.CodPes_cesp,"CodPes_cesp"))
	End Get
	Set
		' Only the exact empty string clears the column. Whitespace or any other text goes through
		' conversion, so text that cannot be converted fails there instead of becoming null.
		If String.Empty = value Then
			Me.SetColumnNull("CodPes_cesp")
			Return
		End If
		Me.CodPes_cesp = MyBase.SetIntegerAsString(value)
	End Set
End Property

Public Overridable Property s_Empresa_cesp As String
	Get
		If Me.IsColumnNull("Empresa_cesp") Then Return String.Empty
		Return MyBase.GetShortAsString(Me.GetField(fields.Empresa_cesp,"Empresa_cesp"))
	End Get
	Set
		If String.Empty = value Then
			Me.SetColumnNull("Empresa_cesp")
			Return
		End If
		Me.Empresa_cesp = MyBase.SetShortAsString(value)
	End Set
End Property

Public Overridable Property s_UsrCad_cesp As String
	Get
		If Me.IsColumnNull("UsrCad_cesp") Then Return String.Empty
		Return MyBase.GetStringAsString(Me.GetField(fields.UsrCad_cesp,"UsrCad_cesp"))
	End Get
	Set
		If String.Empty = value Then
			Me.SetColumnNull("UsrCad_cesp")
			Return
		End If
		Me.UsrCad_cesp = MyBase.SetStringAsString(value)
	End Set
End Property

''' <summary>
''' Text parsing and formatting for the date are both delegated to the base class, so the accepted
''' string format is whatever SetDateTimeAsString handles.
''' </summary>
Public Overridable Property s_DataCad_cesp As String
	Get
		If Me.IsColumnNull("DataCad_cesp") Then Return String.Empty
		Return MyBase.GetDateTimeAsString(Me.GetField(fields.DataCad_cesp,"DataCad_cesp"))
	End Get
	Set
		If String.Empty = value Then
			Me.SetColumnNull("DataCad_cesp")
			Return
		End If
		Me.DataCad_cesp = MyBase.SetDateTimeAsString(value)
	End Set
End Property

Public Overridable Property s_NumContrato_ce As String
	Get
		If Me.IsColumnNull("NumContrato_ce") Then Return String.Empty
		Return MyBase.GetIntegerAsString(Me.GetField(fields.NumContrato_ce,"NumContrato_ce"))
	End Get
	Set
		If String.Empty = value Then
			Me.SetColumnNull("NumContrato_ce")
			Return
		End If
		Me.NumContrato_ce = MyBase.SetIntegerAsString(value)
	End Set
End Property

Public Overridable Property s_ObraInsumo_cesp As String
	Get
		If Me.IsColumnNull("ObraInsumo_cesp") Then Return String.Empty
		Return MyBase.GetStringAsString(Me.GetField(fields.ObraInsumo_cesp,"ObraInsumo_cesp"))
	End Get
	Set
		If String.Empty = value Then
			Me.SetColumnNull("ObraInsumo_cesp")
			Return
		End If
		Me.ObraInsumo_cesp = MyBase.SetStringAsString(value)
	End Set
End Property

Public Overridable Property s_ItemProcesso_cesp As String
	Get
		If Me.IsColumnNull("ItemProcesso_cesp") Then Return String.Empty
		Return MyBase.GetStringAsString(Me.GetField(fields.ItemProcesso_cesp,"ItemProcesso_cesp"))
	End Get
	Set
		If String.Empty = value Then
			Me.SetColumnNull("ItemProcesso_cesp")
			Return
		End If
		Me.ItemProcesso_cesp = MyBase.SetStringAsString(value)
	End Set
End Property

Public Overridable Property s_InsumoPlanejado_cesp As String
	Get
		If Me.IsColumnNull("InsumoPlanejado_cesp") Then Return String.Empty
		Return MyBase.GetStringAsString(Me.GetField(fields.InsumoPlanejado_cesp,"InsumoPlanejado_cesp"))
	End Get
	Set
		If String.Empty = value Then
			Me.SetColumnNull("InsumoPlanejado_cesp")
			Return
		End If
		Me.InsumoPlanejado_cesp = MyBase.SetStringAsString(value)
	End Set
End Property

Public Overridable Property s_Produto_cesp As String
	Get
		If Me.IsColumnNull("Produto_cesp") Then Return String.Empty
		Return MyBase.GetIntegerAsString(Me.GetField(fields.Produto_cesp,"Produto_cesp"))
	End Get
	Set
		If String.Empty = value Then
			Me.SetColumnNull("Produto_cesp")
			Return
		End If
		Me.Produto_cesp = MyBase.SetIntegerAsString(value)
	End Set
End Property

Public Overridable Property s_Contrato_cesp As String
	Get
		If Me.IsColumnNull("Contrato_cesp") Then Return String.Empty
		Return MyBase.GetIntegerAsString(Me.GetField(fields.Contrato_cesp,"Contrato_cesp"))
	End Get
	Set
		If String.Empty = value Then
			Me.SetColumnNull("Contrato_cesp")
			Return
		End If
		Me.Contrato_cesp = MyBase.SetIntegerAsString(value)
	End Set
End Property

Public Overridable Property s_Item_cesp As String
	Get
		If Me.IsColumnNull("Item_cesp") Then Return String.Empty
		Return MyBase.GetStringAsString(Me.GetField(fields.Item_cesp,"Item_cesp"))
	End Get
	Set
		If String.Empty = value Then
			Me.SetColumnNull("Item_cesp")
			Return
		End If
		Me.Item_cesp = MyBase.SetStringAsString(value)
	End Set
End Property

Public Overridable Property s_Comp_cesp As String
	Get
		If Me.IsColumnNull("Comp_cesp") Then Return String.Empty
		Return MyBase.GetStringAsString(Me.GetField(fields.Comp_cesp,"Comp_cesp"))
	End Get
	Set
		If String.Empty = value Then
			Me.SetColumnNull("Comp_cesp")
			Return
		End If
		Me.Comp_cesp = MyBase.SetStringAsString(value)
	End Set
End Property

	
''' <summary>
''' One WhereClause per entity. Its per-column properties cache their conditions, so repeated reads
''' of Where.CodPes_cesp reuse the same registered condition.
''' </summary>
Public ReadOnly Property Where As WhereClause
	Get
		If _whereClause Is Nothing Then
		    _whereClause = New WhereClause(Me)
        End If
        Return _whereClause
    End Get
End Property

	
''' <summary>
''' Same lazy, single-instance pattern as Where, but for aggregate parameters.
''' </summary>
Public ReadOnly Property Aggregate As AggregateClause
	Get
		If _aggregateClause Is Nothing Then
		    _aggregateClause = New AggregateClause(Me)
        End If
        Return _aggregateClause
    End Get
End Property
		
''' <summary>
''' The column list and the placeholder list both come from the parameters CreateParameters appends,
''' so the column order in the INSERT matches the parameter order. With the 12 parameters below,
''' columns becomes "[CodPes_cesp],...,[Comp_cesp]" and values twelve "?", and ToString(0, Length -
''' 1) strips each list's trailing comma.
''' </summary>
Protected Overrides Function GetInsertCommand() As Command
	Dim columns As New StringBuilder()
	Dim values As New StringBuilder()
	Dim cmd As Command = New Command()
	cmd.CommandType = CommandTypeEnum.adCmdText
CreateParameters(cmd)
	For Each parm As Parameter In cmd.Parameters
		columns.Append("[")
		' Parameter names start with "@", and removing it gives the bare column name, e.g.
		' "@Empresa_cesp" becomes "Empresa_cesp".
		columns.Append(parm.Name.Replace("@", ""))
		columns.Append("],")
		values.Append("?,")
	Next
	' Placeholders are positional "?", so the values are matched by position. Reordering
	' CreateParameters changes both lists together and keeps them aligned.
	cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))    
	Return cmd
End Function

''' <summary>
''' Uses the same full set of 12 parameters as the insert, and GetSQLUpdate builds the statement
''' text from that collection.
''' </summary>
Protected Overrides Function GetUpdateCommand() As Command
	Dim cmd As Command = New Command()
	cmd.CommandType = CommandTypeEnum.adCmdText
Createparameters(cmd)
	cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

	Return cmd
End Function

''' <summary>
''' Only the three key parameters are appended, so a delete needs nothing but the key values. The
''' command text is the parameter declarations followed by the DELETE and the key condition.
''' </summary>
Protected Overrides Function GetDeleteCommand() As Command
Dim strWhere As New StringBuilder()
	Dim cmd As Command = New Command()
	cmd.CommandType = CommandTypeEnum.adCmdText
	cmd.Parameters.Append(_ContratoEspecialSocioPessoa.Parameters.CodPes_cesp)
	cmd.Parameters.Append(_ContratoEspecialSocioPessoa.Parameters.Empresa_cesp)
	cmd.Parameters.Append(_ContratoEspecialSocioPessoa.Parameters.NumContrato_ce)
	' Assignment, not append: the declarations start the text, and the next line adds the DELETE
	' after them.
	cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
	cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + Me.GetWherePrimaryKey()
	Return cmd
End Function

	
''' <summary>
''' The order of these appends fixes the column and placeholder order of the INSERT, and it is also
''' the collection GetSQLUpdate receives. Insert any new column here in the same place for both.
''' </summary>
Private sub CreateParameters(cmd as Command)
	cmd.Parameters.Append(_ContratoEspecialSocioPessoa.Parameters.CodPes_cesp)
	cmd.Parameters.Append(_ContratoEspecialSocioPessoa.Parameters.Empresa_cesp)
	cmd.Parameters.Append(_ContratoEspecialSocioPessoa.Parameters.UsrCad_cesp)
	cmd.Parameters.Append(_ContratoEspecialSocioPessoa.Parameters.DataCad_cesp)
	cmd.Parameters.Append(_ContratoEspecialSocioPessoa.Parameters.NumContrato_ce)
	cmd.Parameters.Append(_ContratoEspecialSocioPessoa.Parameters.ObraInsumo_cesp)
	cmd.Parameters.Append(_ContratoEspecialSocioPessoa.Parameters.ItemProcesso_cesp)
	cmd.Parameters.Append(_ContratoEspecialSocioPessoa.Parameters.InsumoPlanejado_cesp)
	cmd.Parameters.Append(_ContratoEspecialSocioPessoa.Parameters.Produto_cesp)
	cmd.Parameters.Append(_ContratoEspecialSocioPessoa.Parameters.Contrato_cesp)
	cmd.Parameters.Append(_ContratoEspecialSocioPessoa.Parameters.Item_cesp)
	cmd.Parameters.Append(_ContratoEspecialSocioPessoa.Parameters.Comp_cesp)
End sub

''' <summary>
''' The composite key. These three names match the parameters LoadByPrimaryKey and GetDeleteCommand
''' use and the arguments of the Delete overload taking three values.
''' </summary>
Protected overrides Function GetPrimaryKeyFields() As String()
	Return new String() {"CodPes_cesp", "Empresa_cesp", "NumContrato_ce"}
End Function

''' <summary>
''' Moves the cursor to the zero-based row Index by rewinding and then stepping forward, so the cost
''' grows with Index. With RowCount 5, Index 2 ends on the third row. Index 0 or any negative Index
''' stays on the first row. Index 5 or more takes exactly four steps and ends on the last row.
''' </summary>
Public Sub Item(Index as Integer)
	If Index >= Me.RowCount Then
        Me.Rewind()
        Dim i As Integer
    ' Runs RowCount - 1 steps from the first row. With RowCount 0 the range is 0 To -2, so nothing
    ' moves after the rewind.
    For i = 0 To Me.RowCount -2
        Me.MoveNext()
    Next
    Else
        If Index <= 0 Then
            Me.Rewind()
            Exit Sub
        End If

        Me.Rewind()
            Dim i As Integer
        ' With Index 3 the loop runs for i = 0, 1 and 2, so three MoveNext calls leave the cursor
        ' on the fourth row.
        For i = 0 to  Index - 1
            Me.MoveNext()
        Next

	End If
End Sub

''' <summary>
''' The proxy is created and passed to Query.SetJoins once. Joins added through it later are
''' therefore already known to the query.
''' </summary>
Public ReadOnly Property Joins As JoinsProxy
	Get
		If _joins Is Nothing Then
		    _joins = new JoinsProxy()
            Query.SetJoins(_joins)
        End If

        Return _joins
    End Get
End Property

''' <summary>
''' Each property returns the result of a fresh CriaADODBAParameter call instead of a stored field.
''' The name carries the "@" prefix that the SQL builders strip, and the last argument is the size.
''' It is 0 for Int, SmallInt and DateTime, and the VarChar length for text columns.
''' </summary>
<ComVisible(False)> _
Public Class Parameters

	Public Shared ReadOnly Property CodPes_cesp As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@CodPes_cesp", SqlDbType.Int, 0)
		End Get
	End Property

	Public Shared ReadOnly Property Empresa_cesp As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cesp", SqlDbType.SmallInt, 0)
		End Get
	End Property

	Public Shared ReadOnly Property UsrCad_cesp As Parameter
		Get
			' UsrCad_cesp is sized 8, so the parameter is declared VarChar(8).
			Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cesp", SqlDbType.VarChar, 8)
		End Get
	End Property

	Public Shared ReadOnly Property DataCad_cesp As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cesp", SqlDbType.DateTime, 0)
		End Get
	End Property

	Public Shared ReadOnly Property NumContrato_ce As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@NumContrato_ce", SqlDbType.Int, 0)
		End Get
	End Property

	Public Shared ReadOnly Property ObraInsumo_cesp As Parameter
		Get
			' ObraInsumo_cesp is declared VarChar(5), the shortest text column here.
			Return UAUADODBUtil.CriaADODBAParameter("@ObraInsumo_cesp", SqlDbType.VarChar, 5)
		End Get
	End Property

	Public Shared ReadOnly Property ItemProcesso_cesp As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@ItemProcesso_cesp", SqlDbType.VarChar, 10)
		End Get
	End Property

	Public Shared ReadOnly Property InsumoPlanejado_cesp As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@InsumoPlanejado_cesp", SqlDbType.VarChar, 10)
		End Get
	End Property

	Public Shared ReadOnly Property Produto_cesp As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Produto_cesp", SqlDbType.Int, 0)
		End Get
	End Property

	Public Shared ReadOnly Property Contrato_cesp As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Contrato_cesp", SqlDbType.Int, 0)
		End Get
	End Property

	Public Shared ReadOnly Property Item_cesp As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Item_cesp", SqlDbType.VarChar, 20)
		End Get
	End Property

	Public Shared ReadOnly Property Comp_cesp As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Comp_cesp", SqlDbType.VarChar, 20)
		End Get
	End Property

End Class

''' <summary>
''' Instance properties returning the column names, exposed through ComClass. The strings are
''' identical to the ColumnNames constants below, so a rename must change both.
''' </summary>
<ComClass()> _
Public Class ContratoEspecialSocioPessoaColumnNames

	Public Sub New()
	End Sub

	Public ReadOnly Property CodPes_cesp As String
		Get
			Return "CodPes_cesp"
		End Get
	End Property

	Public ReadOnly Property Empresa_cesp As String
		Get
			Return "Empresa_cesp"
		End Get
	End Property

	Public ReadOnly Property UsrCad_cesp As String
		Get
			Return "UsrCad_cesp"
		End Get
	End Property

	Public ReadOnly Property DataCad_cesp As String
		Get
			Return "DataCad_cesp"
		End Get
	End Property

	Public ReadOnly Property NumContrato_ce As String
		Get
			Return "NumContrato_ce"
		End Get
	End Property

	Public ReadOnly Property ObraInsumo_cesp As String
		Get
			Return "ObraInsumo_cesp"
		End Get
	End Property

	Public ReadOnly Property ItemProcesso_cesp As String
		Get
			Return "ItemProcesso_cesp"
		End Get
	End Property

	Public ReadOnly Property InsumoPlanejado_cesp As String
		Get
			Return "InsumoPlanejado_cesp"
		End Get
	End Property

	Public ReadOnly Property Produto_cesp As String
		Get
			Return "Produto_cesp"
		End Get
	End Property

	Public ReadOnly Property Contrato_cesp As String
		Get
			Return "Contrato_cesp"
		End Get
	End Property

	Public ReadOnly Property Item_cesp As String
		Get
			Return "Item_cesp"
		End Get
	End Property

	Public ReadOnly Property Comp_cesp As String
		Get
			Return "Comp_cesp"
		End Get
	End Property

End Class

''' <summary>
''' Compile-time constants with the same text as the COM-visible column-name properties, for callers
''' that need constant expressions.
''' </summary>
<ComVisible(False)> _
Public Class ColumnNames
	Public Const CodPes_cesp As String = "CodPes_cesp"
	Public Const Empresa_cesp As String = "Empresa_cesp"
	Public Const UsrCad_cesp As String = "UsrCad_cesp"
	Public Const DataCad_cesp As String = "DataCad_cesp"
	Public Const NumContrato_ce As String = "NumContrato_ce"
	Public Const ObraInsumo_cesp As String = "ObraInsumo_cesp"
	Public Const ItemProcesso_cesp As String = "ItemProcesso_cesp"
	Public Const InsumoPlanejado_cesp As String = "InsumoPlanejado_cesp"
	Public Const Produto_cesp As String = "Produto_cesp"
	Public Const Contrato_cesp As String = "Contrato_cesp"
	Public Const Item_cesp As String = "Item_cesp"
	Public Const Comp_cesp As String = "Comp_cesp"
End Class

''' <summary>
''' Plain storage for the per-column Field handles. Nothing in this class fills the slots; they
''' reach GetField through the typed properties.
''' </summary>
Private Class MyFields
	Private _CodPes_cesp As Field
	Private _Empresa_cesp As Field
	Private _UsrCad_cesp As Field
	Private _DataCad_cesp As Field
	Private _NumContrato_ce As Field
	Private _ObraInsumo_cesp As Field
	Private _ItemProcesso_cesp As Field
	Private _InsumoPlanejado_cesp As Field
	Private _Produto_cesp As Field
	Private _Contrato_cesp As Field
	Private _Item_cesp As Field
	Private _Comp_cesp As Field

	Public Property CodPes_cesp As Field
		Get
			Return _CodPes_cesp
		End Get
		Set
			_CodPes_cesp = Value
		End Set
	End Property

	Public Property Empresa_cesp As Field
		Get
			Return _Empresa_cesp
		End Get
		Set
			_Empresa_cesp = Value
		End Set
	End Property

	Public Property UsrCad_cesp As Field
		Get
			Return _UsrCad_cesp
		End Get
		Set
			_UsrCad_cesp = Value
		End Set
	End Property

	Public Property DataCad_cesp As Field
		Get
			Return _DataCad_cesp
		End Get
		Set
			_DataCad_cesp = Value
		End Set
	End Property

	Public Property NumContrato_ce As Field
		Get
			Return _NumContrato_ce
		End Get
		Set
			_NumContrato_ce = Value
		End Set
	End Property

	Public Property ObraInsumo_cesp As Field
		Get
			Return _ObraInsumo_cesp
		End Get
		Set
			_ObraInsumo_cesp = Value
		End Set
	End Property

	Public Property ItemProcesso_cesp As Field
		Get
			Return _ItemProcesso_cesp
		End Get
		Set
			_ItemProcesso_cesp = Value
		End Set
	End Property

	Public Property InsumoPlanejado_cesp As Field
		Get
			Return _InsumoPlanejado_cesp
		End Get
		Set
			_InsumoPlanejado_cesp = Value
		End Set
	End Property

	Public Property Produto_cesp As Field
		Get
			Return _Produto_cesp
		End Get
		Set
			_Produto_cesp = Value
		End Set
	End Property

	Public Property Contrato_cesp As Field
		Get
			Return _Contrato_cesp
		End Get
		Set
			_Contrato_cesp = Value
		End Set
	End Property

	Public Property Item_cesp As Field
		Get
			Return _Item_cesp
		End Get
		Set
			_Item_cesp = Value
		End Set
	End Property

	Public Property Comp_cesp As Field
		Get
			Return _Comp_cesp
		End Get
		Set
			_Comp_cesp = Value
		End Set
	End Property
End Class

''' <summary>
''' Exposes one equality condition per column. The first read of a column property takes a condition
''' from TearOff, which registers it with the entity's Query, and caches it. Later reads return the
''' cached condition without registering again.
''' </summary>
<ComVisible(False)> _
Public Class WhereClause
	Private _CodPes_cesp_W As WhereParameter = Nothing
	Private _Empresa_cesp_W As WhereParameter = Nothing
	Private _UsrCad_cesp_W As WhereParameter = Nothing
	Private _DataCad_cesp_W As WhereParameter = Nothing
	Private _NumContrato_ce_W As WhereParameter = Nothing
	Private _ObraInsumo_cesp_W As WhereParameter = Nothing
	Private _ItemProcesso_cesp_W As WhereParameter = Nothing
	Private _InsumoPlanejado_cesp_W As WhereParameter = Nothing
	Private _Produto_cesp_W As WhereParameter = Nothing
	Private _Contrato_cesp_W As WhereParameter = Nothing
	Private _Item_cesp_W As WhereParameter = Nothing
	Private _Comp_cesp_W As WhereParameter = Nothing
	''' <summary>
	''' The entity whose Query receives the conditions. TearOffWhereParameter reaches it through
	''' this field to register each condition under the entity's QuerySource.
	''' </summary>
	Private _entity As BusinessEntity
	Private _tearOff As TearOffWhereParameter

	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub

	''' <summary>
	''' TearOff is created once per clause. Unlike the cached column properties, its getters
	''' register a new condition on every read.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = New TearOffWhereParameter(Me)
			End If
			Return _tearOff
		End Get
	End Property

	Public ReadOnly Property CodPes_cesp As WhereParameter
		Get
			' Caching here is what makes Where.CodPes_cesp idempotent. Two reads give one
			' condition, whereas two reads of TearOff.CodPes_cesp would give two.
			If _CodPes_cesp_W Is Nothing Then
				_CodPes_cesp_W = TearOff.CodPes_cesp
			End If
			Return _CodPes_cesp_W
		End Get
	End Property

	Public ReadOnly Property Empresa_cesp As WhereParameter
		Get
			If _Empresa_cesp_W Is Nothing Then
				_Empresa_cesp_W = TearOff.Empresa_cesp
			End If
			Return _Empresa_cesp_W
		End Get
	End Property

	Public ReadOnly Property UsrCad_cesp As WhereParameter
		Get
			If _UsrCad_cesp_W Is Nothing Then
				_UsrCad_cesp_W = TearOff.UsrCad_cesp
			End If
			Return _UsrCad_cesp_W
		End Get
	End Property

	Public ReadOnly Property DataCad_cesp As WhereParameter
		Get
			If _DataCad_cesp_W Is Nothing Then
				_DataCad_cesp_W = TearOff.DataCad_cesp
			End If
			Return _DataCad_cesp_W
		End Get
	End Property

	Public ReadOnly Property NumContrato_ce As WhereParameter
		Get
			If _NumContrato_ce_W Is Nothing Then
				_NumContrato_ce_W = TearOff.NumContrato_ce
			End If
			Return _NumContrato_ce_W
		End Get
	End Property

	Public ReadOnly Property ObraInsumo_cesp As WhereParameter
		Get
			If _ObraInsumo_cesp_W Is Nothing Then
				_ObraInsumo_cesp_W = TearOff.ObraInsumo_cesp
			End If
			Return _ObraInsumo_cesp_W
		End Get
	End Property

	Public ReadOnly Property ItemProcesso_cesp As WhereParameter
		Get
			If _ItemProcesso_cesp_W Is Nothing Then
				_ItemProcesso_cesp_W = TearOff.ItemProcesso_cesp
			End If
			Return _ItemProcesso_cesp_W
		End Get
	End Property

	Public ReadOnly Property InsumoPlanejado_cesp As WhereParameter
		Get
			If _InsumoPlanejado_cesp_W Is Nothing Then
				_InsumoPlanejado_cesp_W = TearOff.InsumoPlanejado_cesp
			End If
			Return _InsumoPlanejado_cesp_W
		End Get
	End Property

	Public ReadOnly Property Produto_cesp As WhereParameter
		Get
			If _Produto_cesp_W Is Nothing Then
				_Produto_cesp_W = TearOff.Produto_cesp
			End If
			Return _Produto_cesp_W
		End Get
	End Property

	Public ReadOnly Property Contrato_cesp As WhereParameter
		Get
			If _Contrato_cesp_W Is Nothing Then
				_Contrato_cesp_W = TearOff.Contrato_cesp
			End If
			Return _Contrato_cesp_W
		End Get
	End Property

	Public ReadOnly Property Item_cesp As WhereParameter
		Get
			If _Item_cesp_W Is Nothing Then
				_Item_cesp_W = TearOff.Item_cesp
			End If
			Return _Item_cesp_W
		End Get
	End Property

	Public ReadOnly Property Comp_cesp As WhereParameter
		Get
			If _Comp_cesp_W Is Nothing Then
				_Comp_cesp_W = TearOff.Comp_cesp
			End If
			Return _Comp_cesp_W
		End Get
	End Property

	''' <summary>
	''' Clears the caches and flushes the Query's where parameters together. After a reset, reading
	''' a column property creates and registers a fresh condition instead of returning one the Query
	''' no longer holds.
	''' </summary>
	Public Sub WhereClauseReset()
		_CodPes_cesp_W = Nothing
		_Empresa_cesp_W = Nothing
		_UsrCad_cesp_W = Nothing
		_DataCad_cesp_W = Nothing
		_NumContrato_ce_W = Nothing
		_ObraInsumo_cesp_W = Nothing
		_ItemProcesso_cesp_W = Nothing
		_InsumoPlanejado_cesp_W = Nothing
		_Produto_cesp_W = Nothing
		_Contrato_cesp_W = Nothing
		_Item_cesp_W = Nothing
		_Comp_cesp_W = Nothing
		' Flushing is done after the caches are cleared, so neither the clause nor the Query is
		' left referring to old conditions.
		Me._entity.Query.FlushWhereParameters()
	End Sub

	''' <summary>
	''' Builds a new condition on every access, which lets callers add several conditions on the
	''' same column, such as two ranges, without going through the cached properties.
	''' </summary>
	<ComVisible(False)> _
	Public Class TearOffWhereParameter
		Private _clause As WhereClause

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub

		Public ReadOnly Property CodPes_cesp As WhereParameter
			Get
				' Each condition starts with WhereParameter.Operand.Equal and the column's fresh
				' ADODB parameter. Callers set the value, or change the operand, on the returned
				' object.
				Dim wp As WhereParameter = New WhereParameter("CodPes_cesp", _ContratoEspecialSocioPessoa.Parameters.CodPes_cesp, WhereParameter.Operand.Equal)
				' Registration happens inside the getter, so simply reading the property adds the
				' condition to the query.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
				Return wp
			End Get
		End Property

		Public ReadOnly Property Empresa_cesp As WhereParameter
			Get
				Dim wp As WhereParameter = New WhereParameter("Empresa_cesp", _ContratoEspecialSocioPessoa.Parameters.Empresa_cesp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
				Return wp
			End Get
		End Property

		Public ReadOnly Property UsrCad_cesp As WhereParameter
			Get
				Dim wp As WhereParameter = New WhereParameter("UsrCad_cesp", _ContratoEspecialSocioPessoa.Parameters.UsrCad_cesp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
				Return wp
			End Get
		End Property

		Public ReadOnly Property DataCad_cesp As WhereParameter
			Get
				Dim wp As WhereParameter = New WhereParameter("DataCad_cesp", _ContratoEspecialSocioPessoa.Parameters.DataCad_cesp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
				Return wp
			End Get
		End Property

		Public ReadOnly Property NumContrato_ce As WhereParameter
			Get
				Dim wp As WhereParameter = New WhereParameter("NumContrato_ce", _ContratoEspecialSocioPessoa.Parameters.NumContrato_ce, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
				Return wp
			End Get
		End Property

		Public ReadOnly Property ObraInsumo_cesp As WhereParameter
			Get
				Dim wp As WhereParameter = New WhereParameter("ObraInsumo_cesp", _ContratoEspecialSocioPessoa.Parameters.ObraInsumo_cesp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
				Return wp
			End Get
		End Property

		Public ReadOnly Property ItemProcesso_cesp As WhereParameter
			Get
				Dim wp As WhereParameter = New WhereParameter("ItemProcesso_cesp", _ContratoEspecialSocioPessoa.Parameters.ItemProcesso_cesp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
				Return wp
			End Get
		End Property

		Public ReadOnly Property InsumoPlanejado_cesp As WhereParameter
			Get
				Dim wp As WhereParameter = New WhereParameter("InsumoPlanejado_cesp", _ContratoEspecialSocioPessoa.Parameters.InsumoPlanejado_cesp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
				Return wp
			End Get
		End Property

		Public ReadOnly Property Produto_cesp As WhereParameter
			Get
				Dim wp As WhereParameter = New WhereParameter("Produto_cesp", _ContratoEspecialSocioPessoa.Parameters.Produto_cesp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
				Return wp
			End Get
		End Property

		Public ReadOnly Property Contrato_cesp As WhereParameter
			Get
				Dim wp As WhereParameter = New WhereParameter("Contrato_cesp", _ContratoEspecialSocioPessoa.Parameters.Contrato_cesp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
				Return wp
			End Get
		End Property

		Public ReadOnly Property Item_cesp As WhereParameter
			Get
				Dim wp As WhereParameter = New WhereParameter("Item_cesp", _ContratoEspecialSocioPessoa.Parameters.Item_cesp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
				Return wp
			End Get
		End Property

		Public ReadOnly Property Comp_cesp As WhereParameter
			Get
				Dim wp As WhereParameter = New WhereParameter("Comp_cesp", _ContratoEspecialSocioPessoa.Parameters.Comp_cesp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
				Return wp
			End Get
		End Property
	End Class
End Class

''' <summary>
''' Same caching and tear-off pattern as WhereClause, but for aggregate parameters. The first read
''' of a column property registers one AggregateParameter with the Query and caches it.
''' </summary>
<ComVisible(False)> _
Public Class AggregateClause
	Private _CodPes_cesp_W As AggregateParameter = Nothing
	Private _Empresa_cesp_W As AggregateParameter = Nothing
	Private _UsrCad_cesp_W As AggregateParameter = Nothing
	Private _DataCad_cesp_W As AggregateParameter = Nothing
	Private _NumContrato_ce_W As AggregateParameter = Nothing
	Private _ObraInsumo_cesp_W As AggregateParameter = Nothing
	Private _ItemProcesso_cesp_W As AggregateParameter = Nothing
	Private _InsumoPlanejado_cesp_W As AggregateParameter = Nothing
	Private _Produto_cesp_W As AggregateParameter = Nothing
	Private _Contrato_cesp_W As AggregateParameter = Nothing
	Private _Item_cesp_W As AggregateParameter = Nothing
	Private _Comp_cesp_W As AggregateParameter = Nothing
	Private _entity As BusinessEntity
	Private _tearOff As TearOffAggregateParameter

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

	Public ReadOnly Property CodPes_cesp As AggregateParameter
		Get
			If _CodPes_cesp_W Is Nothing Then
				_CodPes_cesp_W = TearOff.CodPes_cesp
			End If
			Return _CodPes_cesp_W
		End Get
	End Property

	Public ReadOnly Property Empresa_cesp As AggregateParameter
		Get
			If _Empresa_cesp_W Is Nothing Then
				_Empresa_cesp_W = TearOff.Empresa_cesp
			End If
			Return _Empresa_cesp_W
		End Get
	End Property

	Public ReadOnly Property UsrCad_cesp As AggregateParameter
		Get
			If _UsrCad_cesp_W Is Nothing Then
				_UsrCad_cesp_W = TearOff.UsrCad_cesp
			End If
			Return _UsrCad_cesp_W
		End Get
	End Property

	Public ReadOnly Property DataCad_cesp As AggregateParameter
		Get
			If _DataCad_cesp_W Is Nothing Then
				_DataCad_cesp_W = TearOff.DataCad_cesp
			End If
			Return _DataCad_cesp_W
		End Get
	End Property

	Public ReadOnly Property NumContrato_ce As AggregateParameter
		Get
			If _NumContrato_ce_W Is Nothing Then
				_NumContrato_ce_W = TearOff.NumContrato_ce
			End If
			Return _NumContrato_ce_W
		End Get
	End Property

	Public ReadOnly Property ObraInsumo_cesp As AggregateParameter
		Get
			If _ObraInsumo_cesp_W Is Nothing Then
				_ObraInsumo_cesp_W = TearOff.ObraInsumo_cesp
			End If
			Return _ObraInsumo_cesp_W
		End Get
	End Property

	Public ReadOnly Property ItemProcesso_cesp As AggregateParameter
		Get
			If _ItemProcesso_cesp_W Is Nothing Then
				_ItemProcesso_cesp_W = TearOff.ItemProcesso_cesp
			End If
			Return _ItemProcesso_cesp_W
		End Get
	End Property

	Public ReadOnly Property InsumoPlanejado_cesp As AggregateParameter
		Get
			If _InsumoPlanejado_cesp_W Is Nothing Then
				_InsumoPlanejado_cesp_W = TearOff.InsumoPlanejado_cesp
			End If
			Return _InsumoPlanejado_cesp_W
		End Get
	End Property

	Public ReadOnly Property Produto_cesp As AggregateParameter
		Get
			If _Produto_cesp_W Is Nothing Then
				_Produto_cesp_W = TearOff.Produto_cesp
			End If
			Return _Produto_cesp_W
		End Get
	End Property

	Public ReadOnly Property Contrato_cesp As AggregateParameter
		Get
			If _Contrato_cesp_W Is Nothing Then
				_Contrato_cesp_W = TearOff.Contrato_cesp
			End If
			Return _Contrato_cesp_W
		End Get
	End Property

	Public ReadOnly Property Item_cesp As AggregateParameter
		Get
			If _Item_cesp_W Is Nothing Then
				_Item_cesp_W = TearOff.Item_cesp
			End If
			Return _Item_cesp_W
		End Get
	End Property

	Public ReadOnly Property Comp_cesp As AggregateParameter
		Get
			If _Comp_cesp_W Is Nothing Then
				_Comp_cesp_W = TearOff.Comp_cesp
			End If
			Return _Comp_cesp_W
		End Get
	End Property

	''' <summary>
	''' Clears the cached aggregate parameters and flushes them from the Query, so the next read
	''' starts a new aggregate definition.
	''' </summary>
	Public Sub AggregateClauseReset()
		_CodPes_cesp_W = Nothing
		_Empresa_cesp_W = Nothing
		_UsrCad_cesp_W = Nothing
		_DataCad_cesp_W = Nothing
		_NumContrato_ce_W = Nothing
		_ObraInsumo_cesp_W = Nothing
		_ItemProcesso_cesp_W = Nothing
		_InsumoPlanejado_cesp_W = Nothing
		_Produto_cesp_W = Nothing
		_Contrato_cesp_W = Nothing
		_Item_cesp_W = Nothing
		_Comp_cesp_W = Nothing
		Me._entity.Query.FlushAggregateParameters()
	End Sub

	''' <summary>
	''' Builds a new AggregateParameter on each access and adds it to the Query. Unlike where
	''' conditions, these are added without the entity's QuerySource.
	''' </summary>
	<ComVisible(False)> _
	Public Class TearOffAggregateParameter
		Private _clause As AggregateClause

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub

		Public ReadOnly Property CodPes_cesp As AggregateParameter
			Get
				Dim ap As AggregateParameter = New AggregateParameter("CodPes_cesp", _ContratoEspecialSocioPessoa.Parameters.CodPes_cesp)
				' Reading the property alone is enough to add the aggregate to the query.
				Me._clause._entity.Query.AddAggregateParameter(ap)
				Return ap
			End Get
		End Property

		Public ReadOnly Property Empresa_cesp As AggregateParameter
			Get
				Dim ap As AggregateParameter = New AggregateParameter("Empresa_cesp", _ContratoEspecialSocioPessoa.Parameters.Empresa_cesp)
				Me._clause._entity.Query.AddAggregateParameter(ap)
				Return ap
			End Get
		End Property

		Public ReadOnly Property UsrCad_cesp As AggregateParameter
			Get
				Dim ap As AggregateParameter = New AggregateParameter("UsrCad_cesp", _ContratoEspecialSocioPessoa.Parameters.UsrCad_cesp)
				Me._clause._entity.Query.AddAggregateParameter(ap)
				Return ap
			End Get
		End Property

		Public ReadOnly Property DataCad_cesp As AggregateParameter
			Get
				Dim ap As AggregateParameter = New AggregateParameter("DataCad_cesp", _ContratoEspecialSocioPessoa.Parameters.DataCad_cesp)
				Me._clause._entity.Query.AddAggregateParameter(ap)
				Return ap
			End Get
		End Property

		Public ReadOnly Property NumContrato_ce As AggregateParameter
			Get
				Dim ap As AggregateParameter = New AggregateParameter("NumContrato_ce", _ContratoEspecialSocioPessoa.Parameters.NumContrato_ce)
				Me._clause._entity.Query.AddAggregateParameter(ap)
				Return ap
			End Get
		End Property

		Public ReadOnly Property ObraInsumo_cesp As AggregateParameter
			Get
				Dim ap As AggregateParameter = New AggregateParameter("ObraInsumo_cesp", _ContratoEspecialSocioPessoa.Parameters.ObraInsumo_cesp)
				Me._clause._entity.Query.AddAggregateParameter(ap)
				Return ap
			End Get
		End Property

		Public ReadOnly Property ItemProcesso_cesp As AggregateParameter
			Get
				Dim ap As AggregateParameter = New AggregateParameter("ItemProcesso_cesp", _ContratoEspecialSocioPessoa.Parameters.ItemProcesso_cesp)
				Me._clause._entity.Query.AddAggregateParameter(ap)
				Return ap
			End Get
		End Property

		Public ReadOnly Property InsumoPlanejado_cesp As AggregateParameter
			Get
				Dim ap As AggregateParameter = New AggregateParameter("InsumoPlanejado_cesp", _ContratoEspecialSocioPessoa.Parameters.InsumoPlanejado_cesp)
				Me._clause._entity.Query.AddAggregateParameter(ap)
				Return ap
			End Get
		End Property

		Public ReadOnly Property Produto_cesp As AggregateParameter
			Get
				Dim ap As AggregateParameter = New AggregateParameter("Produto_cesp", _ContratoEspecialSocioPessoa.Parameters.Produto_cesp)
				Me._clause._entity.Query.AddAggregateParameter(ap)
				Return ap
			End Get
		End Property

		Public ReadOnly Property Contrato_cesp As AggregateParameter
			Get
				Dim ap As AggregateParameter = New AggregateParameter("Contrato_cesp", _ContratoEspecialSocioPessoa.Parameters.Contrato_cesp)
				Me._clause._entity.Query.AddAggregateParameter(ap)
				Return ap
			End Get
		End Property

		Public ReadOnly Property Item_cesp As AggregateParameter
			Get
				Dim ap As AggregateParameter = New AggregateParameter("Item_cesp", _ContratoEspecialSocioPessoa.Parameters.Item_cesp)
				Me._clause._entity.Query.AddAggregateParameter(ap)
				Return ap
			End Get
		End Property

		Public ReadOnly Property Comp_cesp As AggregateParameter
			Get
				Dim ap As AggregateParameter = New AggregateParameter("Comp_cesp", _ContratoEspecialSocioPessoa.Parameters.Comp_cesp)
				Me._clause._entity.Query.AddAggregateParameter(ap)
				Return ap
			End Get
		End Property
	End Class
End Class

''' <summary>
''' Wraps a JoinParameter and returns join conditions for this table's columns. Conditions live in
''' the JoinParameter's JoinConditions dictionary, and the per-column fields only cache what TearOff
''' found or created there.
''' </summary>
<ComVisible(False)> _
Public Class JoinClause
	Private _CodPes_cesp_J As JoinCondition = Nothing
	Private _Empresa_cesp_J As JoinCondition = Nothing
	Private _UsrCad_cesp_J As JoinCondition = Nothing
	Private _DataCad_cesp_J As JoinCondition = Nothing
	Private _NumContrato_ce_J As JoinCondition = Nothing
	Private _ObraInsumo_cesp_J As JoinCondition = Nothing
	Private _ItemProcesso_cesp_J As JoinCondition = Nothing
	Private _InsumoPlanejado_cesp_J As JoinCondition = Nothing
	Private _Produto_cesp_J As JoinCondition = Nothing
	Private _Contrato_cesp_J As JoinCondition = Nothing
	Private _Item_cesp_J As JoinCondition = Nothing
	Private _Comp_cesp_J As JoinCondition = Nothing
	''' <summary>
	''' The wrapped join. Every condition and result column this clause handles is stored on it, not
	''' in the clause.
	''' </summary>
	Private _joinparameter As JoinParameter
	Private _tearOff As TearOffJoinParameter

	Public Sub New(ByVal JParameter As JoinParameter)
		Me._joinparameter = JParameter
	End Sub

	Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				' The tear-off gets the JoinParameter itself, not this clause, so it reads and
				' writes the same JoinConditions dictionary as AddJoinCondition.
				_tearOff = New TearOffJoinParameter(_joinparameter)
			End If
			Return _tearOff
		End Get
	End Property

	''' <summary>
	''' Adds a column of the joined table to the query result. ClearResultColumn removes all of them
	''' again.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName As String)
		_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

	Public Sub ClearResultColumn()
		_joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

	''' <summary>
	''' Clears the dictionary and the local caches together. If only the dictionary were cleared,
	''' the cached properties would keep returning conditions the join no longer holds.
	''' </summary>
	Protected Sub ClearJoinConditions()
		_joinparameter.JoinConditions.Clear()
		_CodPes_cesp_J = Nothing
		_Empresa_cesp_J = Nothing
		_UsrCad_cesp_J = Nothing
		_DataCad_cesp_J = Nothing
		_NumContrato_ce_J = Nothing
		_ObraInsumo_cesp_J = Nothing
		_ItemProcesso_cesp_J = Nothing
		_InsumoPlanejado_cesp_J = Nothing
		_Produto_cesp_J = Nothing
		_Contrato_cesp_J = Nothing
		_Item_cesp_J = Nothing
		_Comp_cesp_J = Nothing
	End Sub

	''' <summary>
	''' Keys the condition by column name. Without FromJoinClause the key is the bare name, e.g.
	''' "Empresa_cesp". With one whose alias is "A", it becomes "[A].[Empresa_cesp]". If the key
	''' already exists, that condition is returned and the Operand argument is ignored.
	''' </summary>
	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		Dim condition As JoinCondition
		Dim columnName As String
		If FromJoinClause Is Nothing Then
			' The "@" prefix of the ADODB parameter name is stripped to get the column name, as in
			' the INSERT builder.
			columnName = ColumnParameter.Name.Replace("@", "")
		Else
			columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
		End If
		' Looking the key up first keeps one condition per key, so calling AddJoinCondition twice
		' for the same column returns the same object.
		If _joinparameter.JoinConditions.ContainsKey(columnName) Then
			condition = _joinparameter.JoinConditions(columnName)
		Else
			condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
			_joinparameter.AddJoinCondition(condition)
		End If
		Return condition
	End Function

	Public ReadOnly Property CodPes_cesp As JoinCondition
		Get
			' Caches per JoinClause instance. Because JoinsProxy builds a new JoinClause on every
			' lookup, the dictionary check inside TearOff is what returns the same condition
			' across lookups.
			If _CodPes_cesp_J Is Nothing Then
				_CodPes_cesp_J = TearOff.CodPes_cesp
			End If
			Return _CodPes_cesp_J
		End Get
	End Property

	Public ReadOnly Property Empresa_cesp As JoinCondition
		Get
			If _Empresa_cesp_J Is Nothing Then
				_Empresa_cesp_J = TearOff.Empresa_cesp
			End If
			Return _Empresa_cesp_J
		End Get
	End Property

	Public ReadOnly Property UsrCad_cesp As JoinCondition
		Get
			If _UsrCad_cesp_J Is Nothing Then
				_UsrCad_cesp_J = TearOff.UsrCad_cesp
			End If
			Return _UsrCad_cesp_J
		End Get
	End Property

	Public ReadOnly Property DataCad_cesp As JoinCondition
		Get
			If _DataCad_cesp_J Is Nothing Then
				_DataCad_cesp_J = TearOff.DataCad_cesp
			End If
			Return _DataCad_cesp_J
		End Get
	End Property

	Public ReadOnly Property NumContrato_ce As JoinCondition
		Get
			If _NumContrato_ce_J Is Nothing Then
				_NumContrato_ce_J = TearOff.NumContrato_ce
			End If
			Return _NumContrato_ce_J
		End Get
	End Property

	Public ReadOnly Property ObraInsumo_cesp As JoinCondition
		Get
			If _ObraInsumo_cesp_J Is Nothing Then
				_ObraInsumo_cesp_J = TearOff.ObraInsumo_cesp
			End If
			Return _ObraInsumo_cesp_J
		End Get
	End Property

	Public ReadOnly Property ItemProcesso_cesp As JoinCondition
		Get
			If _ItemProcesso_cesp_J Is Nothing Then
				_ItemProcesso_cesp_J = TearOff.ItemProcesso_cesp
			End If
			Return _ItemProcesso_cesp_J
		End Get
	End Property

	Public ReadOnly Property InsumoPlanejado_cesp As JoinCondition
		Get
			If _InsumoPlanejado_cesp_J Is Nothing Then
				_InsumoPlanejado_cesp_J = TearOff.InsumoPlanejado_cesp
			End If
			Return _InsumoPlanejado_cesp_J
		End Get
	End Property

	Public ReadOnly Property Produto_cesp As JoinCondition
		Get
			If _Produto_cesp_J Is Nothing Then
				_Produto_cesp_J = TearOff.Produto_cesp
			End If
			Return _Produto_cesp_J
		End Get
	End Property

	Public ReadOnly Property Contrato_cesp As JoinCondition
		Get
			If _Contrato_cesp_J Is Nothing Then
				_Contrato_cesp_J = TearOff.Contrato_cesp
			End If
			Return _Contrato_cesp_J
		End Get
	End Property

	Public ReadOnly Property Item_cesp As JoinCondition
		Get
			If _Item_cesp_J Is Nothing Then
				_Item_cesp_J = TearOff.Item_cesp
			End If
			Return _Item_cesp_J
		End Get
	End Property

	Public ReadOnly Property Comp_cesp As JoinCondition
		Get
			If _Comp_cesp_J Is Nothing Then
				_Comp_cesp_J = TearOff.Comp_cesp
			End If
			Return _Comp_cesp_J
		End Get
	End Property

	''' <summary>
	''' Each getter looks the column's bare name up in JoinConditions and creates and adds an
	''' equality condition only when it is missing. The last constructor argument is the table name
	''' ContratoEspecialSocioPessoa.
	''' </summary>
	<ComVisible(False)> _
	Public Class TearOffJoinParameter
		Private _clause As JoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub

		Public ReadOnly Property CodPes_cesp As JoinCondition
			Get
				Dim jc As JoinCondition
				' The key is the bare column name, the same form AddJoinCondition uses when no
				' FromJoinClause is given. The two paths therefore share one entry for the same
				' column.
				If _clause.JoinConditions.ContainsKey("CodPes_cesp") Then
					jc = _clause.JoinConditions("CodPes_cesp")
				Else
					jc = New JoinCondition("CodPes_cesp", _ContratoEspecialSocioPessoa.Parameters.CodPes_cesp, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoEspecialSocioPessoa")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property Empresa_cesp As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey("Empresa_cesp") Then
					jc = _clause.JoinConditions("Empresa_cesp")
				Else
					jc = New JoinCondition("Empresa_cesp", _ContratoEspecialSocioPessoa.Parameters.Empresa_cesp, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoEspecialSocioPessoa")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property UsrCad_cesp As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey("UsrCad_cesp") Then
					jc = _clause.JoinConditions("UsrCad_cesp")
				Else
					jc = New JoinCondition("UsrCad_cesp", _ContratoEspecialSocioPessoa.Parameters.UsrCad_cesp, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoEspecialSocioPessoa")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property DataCad_cesp As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey("DataCad_cesp") Then
					jc = _clause.JoinConditions("DataCad_cesp")
				Else
					jc = New JoinCondition("DataCad_cesp", _ContratoEspecialSocioPessoa.Parameters.DataCad_cesp, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoEspecialSocioPessoa")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property NumContrato_ce As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey("NumContrato_ce") Then
					jc = _clause.JoinConditions("NumContrato_ce")
				Else
					jc = New JoinCondition("NumContrato_ce", _ContratoEspecialSocioPessoa.Parameters.NumContrato_ce, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoEspecialSocioPessoa")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property ObraInsumo_cesp As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey("ObraInsumo_cesp") Then
					jc = _clause.JoinConditions("ObraInsumo_cesp")
				Else
					jc = New JoinCondition("ObraInsumo_cesp", _ContratoEspecialSocioPessoa.Parameters.ObraInsumo_cesp, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoEspecialSocioPessoa")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property ItemProcesso_cesp As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey("ItemProcesso_cesp") Then
					jc = _clause.JoinConditions("ItemProcesso_cesp")
				Else
					jc = New JoinCondition("ItemProcesso_cesp", _ContratoEspecialSocioPessoa.Parameters.ItemProcesso_cesp, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoEspecialSocioPessoa")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property InsumoPlanejado_cesp As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey("InsumoPlanejado_cesp") Then
					jc = _clause.JoinConditions("InsumoPlanejado_cesp")
				Else
					jc = New JoinCondition("InsumoPlanejado_cesp", _ContratoEspecialSocioPessoa.Parameters.InsumoPlanejado_cesp, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoEspecialSocioPessoa")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property Produto_cesp As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey("Produto_cesp") Then
					jc = _clause.JoinConditions("Produto_cesp")
				Else
					jc = New JoinCondition("Produto_cesp", _ContratoEspecialSocioPessoa.Parameters.Produto_cesp, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoEspecialSocioPessoa")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property Contrato_cesp As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey("Contrato_cesp") Then
					jc = _clause.JoinConditions("Contrato_cesp")
				Else
					jc = New JoinCondition("Contrato_cesp", _ContratoEspecialSocioPessoa.Parameters.Contrato_cesp, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoEspecialSocioPessoa")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property Item_cesp As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey("Item_cesp") Then
					jc = _clause.JoinConditions("Item_cesp")
				Else
					jc = New JoinCondition("Item_cesp", _ContratoEspecialSocioPessoa.Parameters.Item_cesp, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoEspecialSocioPessoa")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property Comp_cesp As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey("Comp_cesp") Then
					jc = _clause.JoinConditions("Comp_cesp")
				Else
					jc = New JoinCondition("Comp_cesp", _ContratoEspecialSocioPessoa.Parameters.Comp_cesp, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoEspecialSocioPessoa")
					_clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property
	End Class
End Class

''' <summary>
''' Joins keyed by alias. The indexer adds a typed JoinClause view over the stored JoinParameter.
''' </summary>
<ComVisible(False)> _
Public Class JoinsProxy
	Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

	''' <summary>
	''' Returns a new JoinClause wrapper on each access for a known alias, and Nothing for an
	''' unknown one. Callers must check for Nothing before using the result.
	''' </summary>
	Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			Dim clause As JoinClause
			If MyBase.Contains(JoinedAlias) Then
				' The wrapper is not stored. State worth keeping lives in the wrapped
				' JoinParameter, which is why a new wrapper still sees conditions added earlier.
				clause = New JoinClause(MyBase.Item(JoinedAlias))
			Else
				clause = Nothing
			End If
			Return clause
		End Get
	End Property
End Class

End Class
