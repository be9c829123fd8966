' Maps the DescMedicao table onto an updatable row set built on SqlClientEntity. Typed and
' string-form column properties read and write the current row, LoadAll and LoadByPrimaryKey fill
' the set, and the insert, update and delete builders turn rows back into parameterized SQL.
' AddNew, Insert, Alter and Delete take data as DescMedicaoInfo objects and run ValidaDados or
' ValidaDELETE first, and GetInfoData copies the current row back out. The nested Parameters and
' ColumnNames classes supply the parameter definitions and column names the rest of the file
' reuses, so a schema change must touch both. WhereClause, AggregateClause and
' JoinsProxy/JoinClause register filter, aggregate and join conditions on the shared Query,
' keeping one object per column until their reset methods clear them.
Option Explicit On
Option Strict On

Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB


''' <summary>
''' Abstract base for the table entity. Everything below reads or writes through the current row and
''' the Query object inherited from SqlClientEntity.
''' </summary>
Public MustInherit Class _DescMedicao
    Inherits SqlClientEntity

    ''' <summary>
    ''' One UAUADODB.Field slot per column. Each typed property hands its slot to GetField together
    ''' with the column name, so the slot and the name string must stay paired when columns are
    ''' added or renamed.
    ''' </summary>
    Private fields As New MyFields()

    Public Sub New() 
        ' QuerySource is the table name that every generated statement, where parameter and join
        ' condition in this class uses. Setting it in the constructor means it is in place before
        ' any load or command builder runs.
        Me.QuerySource = "DescMedicao"
    End Sub

    '=================================================================
    '  Public Overrides Sub AddNew()
    '=================================================================
    '
    '=================================================================
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub


''' <summary>
''' Loads every row of the table with no filter. Passing Nothing as the parameter list leaves the
''' text as a plain SELECT built only from QuerySource.
''' </summary>
Public Function LoadAll() As Boolean

Dim parameters As ListDictionary = Nothing
	
Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

End Function

'=================================================================
'  Public Overridable Function LoadByPrimaryKey()  As Boolean
'=================================================================
'
'=================================================================
Public Overridable Function LoadByPrimaryKey(ByVal CodMed_DescM As Integer, ByVal Contrato_DescM As Integer, ByVal Empresa_DescM As Short, ByVal NumDescMed_DescM As Integer) As Boolean

' Each key value is added under its Parameter definition. CriaDeclaracaoParametros builds the
' statement prefix from this dictionary, and LoadFromSql receives the same dictionary, so both see
' the same four entries.
Dim parameters As ListDictionary = New ListDictionary()
Dim WhereSql As String = ""

  ' The keys are added in the order Empresa, Contrato, CodMed, NumDescMed, which is the same order
  ' GetDeleteCommand and CreateParameters append them. This is not the order of the method's
  ' arguments or of GetPrimaryKeyFields.
  parameters.Add(_DescMedicao.Parameters.Empresa_DescM, Empresa_DescM)

  parameters.Add(_DescMedicao.Parameters.Contrato_DescM, Contrato_DescM)

  parameters.Add(_DescMedicao.Parameters.CodMed_DescM, CodMed_DescM)

  parameters.Add(_DescMedicao.Parameters.NumDescMed_DescM, NumDescMed_DescM)

        Dim sSQLDeclare As String
        ' The prefix built from the parameters comes before the SELECT, so the statement sent is
        ' that prefix followed by the query text.
        sSQLDeclare = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' WhereSql is still empty at this point, so this line leaves the text ending in "WHERE ".
        ' The key predicate is appended only when LoadFromSql is called.
        sSQLDeclare &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & WhereSql

        ' The predicate comes from the base class's GetWherePrimaryKey. Moving this assignment
        ' above the concatenation on the previous statement would put the predicate into the text
        ' twice.
        WhereSql = GetWherePrimaryKey()

        ' Example: with keys 1, 10, 3 and 2, the final text is the declaration prefix, then
        ' "SELECT * FROM [DescMedicao] WHERE ", then the primary key predicate. The Boolean result
        ' is passed through from LoadFromSql.
        Return MyBase.LoadFromSql(sSQLDeclare & WhereSql, parameters, UAUADODB.CommandTypeEnum.adCmdText)

End Function

    ''' <summary>
    ''' Lazily creates one DescMedicaoColumnNames and keeps returning it for the life of this
    ''' entity, so COM clients share a single instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As DescMedicaoColumnNames

        If (_columnNamesCOM Is Nothing) Then
            _columnNamesCOM = New DescMedicaoColumnNames()
        End If

        Return _columnNamesCOM

    End Function

Private _columnNamesCOM As DescMedicaoColumnNames

''' <summary>
''' Typed accessors read and write the column on the current row through GetField, using the
''' matching Field slot in fields. The CLR type here (Short) matches the SmallInt parameter in
''' Parameters.Empresa_DescM, and each typed accessor below follows the same pairing.
''' </summary>
Public Overridable Property [Empresa_DescM]() As Short
Get
            Return Me.GetShort(Me.GetField(fields.Empresa_DescM, "Empresa_DescM"))
End Get
Set(ByVal Value As Short)
            Me.SetShort(Me.GetField(fields.Empresa_DescM, "Empresa_DescM"), Value)
        End Set
End Property

Public Overridable Property [Contrato_DescM]() As Integer
Get
            Return Me.GetInteger(Me.GetField(fields.Contrato_DescM, "Contrato_DescM"))
End Get
Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(fields.Contrato_DescM, "Contrato_DescM"), Value)
        End Set
End Property

Public Overridable Property [CodMed_DescM]() As Integer
Get
            Return Me.GetInteger(Me.GetField(fields.CodMed_DescM, "CodMed_DescM"))
End Get
Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(fields.CodMed_DescM, "CodMed_DescM"), Value)
        End Set
End Property

Public Overridable Property [NumDescMed_DescM]() As Integer
Get
            Return Me.GetInteger(Me.GetField(fields.NumDescMed_DescM, "NumDescMed_DescM"))
End Get
Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(fields.NumDescMed_DescM, "NumDescMed_DescM"), Value)
        End Set
End Property

''' <summary>
''' Valor_DescM and TaxaDescI_DescM use Double here and adDouble in Parameters, so the row value and
''' the command parameter share the same floating-point type.
''' </summary>
Public Overridable Property [Valor_DescM]() As Double
Get
            Return Me.GetDouble(Me.GetField(fields.Valor_DescM, "Valor_DescM"))
End Get
Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(fields.Valor_DescM, "Valor_DescM"), Value)
        End Set
End Property

Public Overridable Property [Obs_DescM]() As String
Get
            Return Me.GetString(Me.GetField(fields.Obs_DescM, "Obs_DescM"))
End Get
Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.Obs_DescM, "Obs_DescM"), Value)
        End Set
End Property

''' <summary>
''' CalcDesc_DescM and Tipo_DescM are Byte on the row and TinyInt in Parameters, so setters accept
''' only 0 to 255.
''' </summary>
Public Overridable Property [CalcDesc_DescM]() As Byte
Get
            Return Me.GetByte(Me.GetField(fields.CalcDesc_DescM, "CalcDesc_DescM"))
End Get
Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.CalcDesc_DescM, "CalcDesc_DescM"), Value)
        End Set
End Property

Public Overridable Property [Tipo_DescM]() As Byte
Get
            Return Me.GetByte(Me.GetField(fields.Tipo_DescM, "Tipo_DescM"))
End Get
Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.Tipo_DescM, "Tipo_DescM"), Value)
        End Set
End Property

Public Overridable Property [CodMedOrigem_DescM]() As Integer
Get
            Return Me.GetInteger(Me.GetField(fields.CodMedOrigem_DescM, "CodMedOrigem_DescM"))
End Get
Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(fields.CodMedOrigem_DescM, "CodMedOrigem_DescM"), Value)
        End Set
End Property

Public Overridable Property [CodDescI_DescM]() As String
Get
            Return Me.GetString(Me.GetField(fields.CodDescI_DescM, "CodDescI_DescM"))
End Get
Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.CodDescI_DescM, "CodDescI_DescM"), Value)
        End Set
End Property

Public Overridable Property [TaxaDescI_DescM]() As Double
Get
            Return Me.GetDouble(Me.GetField(fields.TaxaDescI_DescM, "TaxaDescI_DescM"))
End Get
Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(fields.TaxaDescI_DescM, "TaxaDescI_DescM"), Value)
        End Set
End Property

    ''' <summary>
    ''' Item_descM is written with a lowercase d. The same spelling is used in ColumnNames,
    ''' Parameters and every clause class, and all of them must match for the field lookups to
    ''' agree.
    ''' </summary>
    Public Overridable Property [Item_descM]() As Short
        Get
            Return Me.GetShort(Me.GetField(fields.Item_descM, "Item_descM"))
        End Get
        Set(ByVal Value As Short)
            Me.SetShort(Me.GetField(fields.Item_descM, "Item_descM"), Value)
        End Set
    End Property

''' <summary>
''' The string-form accessors map between NULL and String.Empty. A NULL column reads as "", and
''' assigning "" writes NULL instead of a value.
''' </summary>
Public Overridable Property s_Empresa_DescM() As String
Get
If Me.IsColumnNull("Empresa_DescM") Then
	Return String.Empty
Else
                ' Used only when the column holds a value; GetShortAsString formats the Short read
                ' through the same Field slot as the typed property.
                Return Me.GetShortAsString(Me.GetField(fields.Empresa_DescM, "Empresa_DescM"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("Empresa_DescM")
Else
                ' A non-empty string is converted by SetShortAsString and then stored through the
                ' typed Empresa_DescM setter, so it takes the same path as a direct typed
                ' assignment.
                Me.Empresa_DescM = Me.SetShortAsString(Value)
End If
End Set
End Property

Public Overridable Property s_Contrato_DescM() As String
Get
If Me.IsColumnNull("Contrato_DescM") Then
	Return String.Empty
Else
                Return Me.GetIntegerAsString(Me.GetField(fields.Contrato_DescM, "Contrato_DescM"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("Contrato_DescM")
Else
                Me.Contrato_DescM = Me.SetIntegerAsString(Value)
End If
End Set
End Property

Public Overridable Property s_CodMed_DescM() As String
Get
If Me.IsColumnNull("CodMed_DescM") Then
	Return String.Empty
Else
                Return Me.GetIntegerAsString(Me.GetField(fields.CodMed_DescM, "CodMed_DescM"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("CodMed_DescM")
Else
                Me.CodMed_DescM = Me.SetIntegerAsString(Value)
End If
End Set
End Property

Public Overridable Property s_NumDescMed_DescM() As String
Get
If Me.IsColumnNull("NumDescMed_DescM") Then
	Return String.Empty
Else
                Return Me.GetIntegerAsString(Me.GetField(fields.NumDescMed_DescM, "NumDescMed_DescM"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("NumDescMed_DescM")
Else
                Me.NumDescMed_DescM = Me.SetIntegerAsString(Value)
End If
End Set
End Property

Public Overridable Property s_Valor_DescM() As String
Get
If Me.IsColumnNull("Valor_DescM") Then
	Return String.Empty
Else
                Return Me.GetDoubleAsString(Me.GetField(fields.Valor_DescM, "Valor_DescM"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("Valor_DescM")
Else
                Me.Valor_DescM = Me.SetDoubleAsString(Value)
End If
End Set
End Property

''' <summary>
''' For text columns the empty-string rule means "" cannot be stored as an empty value through
''' s_Obs_DescM. Assigning "" always sets the column to NULL.
''' </summary>
Public Overridable Property s_Obs_DescM() As String
Get
If Me.IsColumnNull("Obs_DescM") Then
	Return String.Empty
Else
                Return Me.GetStringAsString(Me.GetField(fields.Obs_DescM, "Obs_DescM"))
End If
End Get
Set(ByVal Value As String)
' Comparison is exact, so a string of spaces is not treated as empty and is stored as text.
If String.Empty = Value Then
	Me.SetColumnNull("Obs_DescM")
Else
                Me.Obs_DescM = Me.SetStringAsString(Value)
End If
End Set
End Property

Public Overridable Property s_CalcDesc_DescM() As String
Get
If Me.IsColumnNull("CalcDesc_DescM") Then
	Return String.Empty
Else
                Return Me.GetByteAsString(Me.GetField(fields.CalcDesc_DescM, "CalcDesc_DescM"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("CalcDesc_DescM")
Else
                Me.CalcDesc_DescM = Me.SetByteAsString(Value)
End If
End Set
End Property

Public Overridable Property s_Tipo_DescM() As String
Get
If Me.IsColumnNull("Tipo_DescM") Then
	Return String.Empty
Else
                Return Me.GetByteAsString(Me.GetField(fields.Tipo_DescM, "Tipo_DescM"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("Tipo_DescM")
Else
                Me.Tipo_DescM = Me.SetByteAsString(Value)
End If
End Set
End Property

Public Overridable Property s_CodMedOrigem_DescM() As String
Get
If Me.IsColumnNull("CodMedOrigem_DescM") Then
	Return String.Empty
Else
                Return Me.GetIntegerAsString(Me.GetField(fields.CodMedOrigem_DescM, "CodMedOrigem_DescM"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("CodMedOrigem_DescM")
Else
                Me.CodMedOrigem_DescM = Me.SetIntegerAsString(Value)
End If
End Set
End Property

''' <summary>
''' Same NULL mapping as s_Obs_DescM. CodDescI_DescM is declared VarChar with length 5 in
''' Parameters, so longer values are subject to that declared length when written.
''' </summary>
Public Overridable Property s_CodDescI_DescM() As String
Get
If Me.IsColumnNull("CodDescI_DescM") Then
	Return String.Empty
Else
                Return Me.GetStringAsString(Me.GetField(fields.CodDescI_DescM, "CodDescI_DescM"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("CodDescI_DescM")
Else
                Me.CodDescI_DescM = Me.SetStringAsString(Value)
End If
End Set
End Property

Public Overridable Property s_TaxaDescI_DescM() As String
Get
If Me.IsColumnNull("TaxaDescI_DescM") Then
	Return String.Empty
Else
                Return Me.GetDoubleAsString(Me.GetField(fields.TaxaDescI_DescM, "TaxaDescI_DescM"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("TaxaDescI_DescM")
Else
                Me.TaxaDescI_DescM = Me.SetDoubleAsString(Value)
End If
End Set
End Property

Public Overridable Property s_Item_descM() As String
Get
If Me.IsColumnNull("Item_descM") Then
	Return String.Empty
Else
                Return Me.GetShortAsString(Me.GetField(fields.Item_descM, "Item_descM"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("Item_descM")
Else
                Me.Item_descM = Me.SetShortAsString(Value)
End If
End Set
End Property

''' <summary>
''' Holds the per-column Field slots that the typed properties pass to GetField. The class is
''' private, so only this entity touches the slots.
''' </summary>
Private Class MyFields
Public Property Empresa_DescM As UAUADODB.Field 
Public Property Contrato_DescM As UAUADODB.Field 
Public Property CodMed_DescM As UAUADODB.Field 
Public Property NumDescMed_DescM As UAUADODB.Field 
Public Property Valor_DescM As UAUADODB.Field 
Public Property Obs_DescM As UAUADODB.Field 
Public Property CalcDesc_DescM As UAUADODB.Field 
Public Property Tipo_DescM As UAUADODB.Field 
Public Property CodMedOrigem_DescM As UAUADODB.Field 
Public Property CodDescI_DescM As UAUADODB.Field 
Public Property TaxaDescI_DescM As UAUADODB.Field 
Public Property Item_descM As UAUADODB.Field 
End Class

''' <summary>
''' Created on first use by the Where property and then reused, so every column filter set through
''' Where lands on the same WhereClause and its cached parameters.
''' </summary>
Private _whereClause As WhereClause = Nothing


    ''' <summary>
    ''' Overloads hides the base Where with the table-specific clause, whose per-column properties
    ''' build WhereParameters for this table's columns.
    ''' </summary>
    Public Overloads ReadOnly Property Where() As WhereClause

     Get

         If (Me._whereClause Is Nothing) Then
	            Me._whereClause = New WhereClause(Me)
            End If

         Return Me._whereClause

     End Get
    End Property

''' <summary>
''' Cached like _whereClause; the Aggregate property creates it once and reuses it afterwards.
''' </summary>
Private _aggregateClause As AggregateClause = Nothing


    Public Overloads ReadOnly Property Aggregate() As AggregateClause

     Get

         If (Me._aggregateClause Is Nothing) Then
	            Me._aggregateClause = New AggregateClause(Me)
            End If

         Return Me._aggregateClause

     End Get
    End Property

''' <summary>
''' Builds an INSERT listing every column from CreateParameters. Column names come from parameter
''' names with "@" removed, and values are positional "?" markers, so the column list and the
''' parameter collection stay in the same order.
''' </summary>
Protected Overrides Function GetInsertCommand() As UAUADODB.Command

Dim cmd As UAUADODB.Command = New UAUADODB.Command()
Dim strColunas As StringBuilder = New StringBuilder()
Dim strParametros As StringBuilder = New StringBuilder()

cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

CreateParameters(cmd)

        Dim p As UAUADODB.Parameter
        ' Example: after two parameters the builders hold "[Empresa_DescM],[Contrato_DescM]," and
        ' "?,?,"; the trailing commas are cut off when the command text is formatted.
        For Each p In cmd.Parameters

strColunas.Append("[")
            strColunas.Append(p.Name.Replace("@", ""))
strColunas.Append("],")
strParametros.Append("?,")

Next

        ' ToString(0, Length - 1) drops the final comma. CreateParameters always appends twelve
        ' parameters, so both builders are non-empty here and the length is never negative.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strColunas.ToString(0, strColunas.Length - 1), strParametros.ToString(0, strParametros.Length - 1))

Return cmd

End Function

''' <summary>
''' The update shares CreateParameters with the insert, so both commands carry the same twelve
''' parameters in the same order, and the base GetSQLUpdate builds the statement text from that
''' collection.
''' </summary>
Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

Dim cmd As UAUADODB.Command = New UAUADODB.Command()
cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

CreateParameters(cmd)

cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

Return cmd

End Function

''' <summary>
''' Builds a DELETE that appends only the four key parameters, in the same order LoadByPrimaryKey
''' adds its dictionary entries.
''' </summary>
Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

Dim strWhere As StringBuilder = New StringBuilder()
Dim cmd As UAUADODB.Command = New UAUADODB.Command()
cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

cmd.Parameters.Append(_DescMedicao.Parameters.Empresa_DescM)

cmd.Parameters.Append(_DescMedicao.Parameters.Contrato_DescM)

cmd.Parameters.Append(_DescMedicao.Parameters.CodMed_DescM)

cmd.Parameters.Append(_DescMedicao.Parameters.NumDescMed_DescM)

        ' The prefix is created from the command's parameters and must come first, so the DELETE
        ' text is appended to it rather than replacing it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The base GetWherePrimaryKey supplies the condition that limits the delete to the row
        ' matching the four key parameters.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " + Me.GetWherePrimaryKey()

Return cmd

End Function

    ''' <summary>
    ''' Appends all twelve column parameters to the command. Each Parameters property returns a
    ''' freshly created Parameter, so one command never shares parameter objects with another. The
    ''' order here defines the column order of the INSERT.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_DescMedicao.Parameters.Empresa_DescM)

        cmd.Parameters.Append(_DescMedicao.Parameters.Contrato_DescM)

        cmd.Parameters.Append(_DescMedicao.Parameters.CodMed_DescM)

        cmd.Parameters.Append(_DescMedicao.Parameters.NumDescMed_DescM)

        cmd.Parameters.Append(_DescMedicao.Parameters.Valor_DescM)

        cmd.Parameters.Append(_DescMedicao.Parameters.Obs_DescM)

        cmd.Parameters.Append(_DescMedicao.Parameters.CalcDesc_DescM)

        cmd.Parameters.Append(_DescMedicao.Parameters.Tipo_DescM)

        cmd.Parameters.Append(_DescMedicao.Parameters.CodMedOrigem_DescM)

        cmd.Parameters.Append(_DescMedicao.Parameters.CodDescI_DescM)

        cmd.Parameters.Append(_DescMedicao.Parameters.TaxaDescI_DescM)

        cmd.Parameters.Append(_DescMedicao.Parameters.Item_descM)

    End Sub

''' <summary>
''' Names the four key columns for the base class, listed alphabetically: CodMed, Contrato, Empresa,
''' NumDescMed. This is a different order from the one used when the key parameters are appended.
''' </summary>
Protected Overrides Function GetPrimaryKeyFields() As String()

Return New String() {
"CodMed_DescM", 
"Contrato_DescM", 
"Empresa_DescM", 
"NumDescMed_DescM"
}

End Function

'=================================================================
'  	Public Sub Item(int Index)
'=================================================================
'  Devolve o registro do RecordSet pelo índice
'=================================================================
Public Sub Item(ByVal Index As Integer)

' An Index at or beyond RowCount steps through every row from the start, so the
' position ends on the last row. Example: with RowCount 3 and Index 5, it makes
' two MoveNext calls after Rewind.
If Index >= Me.RowCount Then
Me.Rewind()
For i As Integer = 0 To Me.RowCount - 2
	Me.MoveNext()
Next
Return
End If

' Zero or a negative Index both leave the position on the first row.
If Index <= 0 Then
Me.Rewind()
Return
End If

' Otherwise Index moves that many rows past the first. Example: Index 2 rewinds and makes two
' MoveNext calls, ending on the third row.
Me.Rewind()
For i As Integer = 0 To Index - 1
Me.MoveNext()
Next

End Sub

''' <summary>
''' Wraps one JoinParameter from the query's join list and exposes this table's columns as join
''' conditions. The per-column conditions are cached in this wrapper, while the conditions
''' themselves are stored in the JoinParameter.
''' </summary>
<Global.System.Runtime.InteropServices.ComVisible(false)> Public Class JoinClause

''' <summary>
''' Created on first use by TearOff from the same _joinparameter, so all cached column properties on
''' this wrapper build conditions against one JoinParameter.
''' </summary>
Private _tearOff As TearOffJoinParameter

Public ReadOnly Property TearOff() As TearOffJoinParameter
Get
	If Me._tearOff Is Nothing Then
		Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
	End If
	Return Me._tearOff
End Get
End Property

''' <summary>
''' Builds or finds one JoinCondition per column. Each property first looks in the JoinParameter's
''' JoinConditions by column name, so repeated reads, even through different JoinClause wrappers,
''' return the stored condition instead of adding a duplicate.
''' </summary>
<Global.System.Runtime.InteropServices.ComVisible(false)> Public Class TearOffJoinParameter

Public Sub New(ByVal clause As JoinParameter)
	Me._clause = clause
End Sub


Public ReadOnly Property Empresa_DescM() As JoinCondition
	Get
		Dim where As JoinCondition
		' The key looked up is the bare column name, and the new condition below is built with
		' that same name. It is the key AddJoinCondition produces when it is given no
		' FromJoinClause.
		If _clause.JoinConditions.ContainsKey("Empresa_DescM") Then
			where = _clause.JoinConditions("Empresa_DescM")
		Else
			' New conditions default to equality, carry no value, and name "DescMedicao" as their
			' table, which ties them to this entity's QuerySource.
			where = New JoinCondition("Empresa_DescM", _DescMedicao.Parameters.Empresa_DescM, "", WhereParameter.Operand.Equal, False, Nothing, "DescMedicao")
			_clause.AddJoinCondition(where)	
		End If
		Return where
	End Get
End Property

Public ReadOnly Property Contrato_DescM() As JoinCondition
	Get
		Dim where As JoinCondition
		If _clause.JoinConditions.ContainsKey("Contrato_DescM") Then
			where = _clause.JoinConditions("Contrato_DescM")
		Else
			where = New JoinCondition("Contrato_DescM", _DescMedicao.Parameters.Contrato_DescM, "", WhereParameter.Operand.Equal, False, Nothing, "DescMedicao")
			_clause.AddJoinCondition(where)	
		End If
		Return where
	End Get
End Property

Public ReadOnly Property CodMed_DescM() As JoinCondition
	Get
		Dim where As JoinCondition
		If _clause.JoinConditions.ContainsKey("CodMed_DescM") Then
			where = _clause.JoinConditions("CodMed_DescM")
		Else
			where = New JoinCondition("CodMed_DescM", _DescMedicao.Parameters.CodMed_DescM, "", WhereParameter.Operand.Equal, False, Nothing, "DescMedicao")
			_clause.AddJoinCondition(where)	
		End If
		Return where
	End Get
End Property

Public ReadOnly Property NumDescMed_DescM() As JoinCondition
	Get
		Dim where As JoinCondition
		If _clause.JoinConditions.ContainsKey("NumDescMed_DescM") Then
			where = _clause.JoinConditions("NumDescMed_DescM")
		Else
			where = New JoinCondition("NumDescMed_DescM", _DescMedicao.Parameters.NumDescMed_DescM, "", WhereParameter.Operand.Equal, False, Nothing, "DescMedicao")
			_clause.AddJoinCondition(where)	
		End If
		Return where
	End Get
End Property

Public ReadOnly Property Valor_DescM() As JoinCondition
	Get
		Dim where As JoinCondition
		If _clause.JoinConditions.ContainsKey("Valor_DescM") Then
			where = _clause.JoinConditions("Valor_DescM")
		Else
			where = New JoinCondition("Valor_DescM", _DescMedicao.Parameters.Valor_DescM, "", WhereParameter.Operand.Equal, False, Nothing, "DescMedicao")
			_clause.AddJoinCondition(where)	
		End If
		Return where
	End Get
End Property

Public ReadOnly Property Obs_DescM() As JoinCondition
	Get
		Dim where As JoinCondition
		If _clause.JoinConditions.ContainsKey("Obs_DescM") Then
			where = _clause.JoinConditions("Obs_DescM")
		Else
			where = New JoinCondition("Obs_DescM", _DescMedicao.Parameters.Obs_DescM, "", WhereParameter.Operand.Equal, False, Nothing, "DescMedicao")
			_clause.AddJoinCondition(where)	
		End If
		Return where
	End Get
End Property

Public ReadOnly Property CalcDesc_DescM() As JoinCondition
	Get
		Dim where As JoinCondition
		If _clause.JoinConditions.ContainsKey("CalcDesc_DescM") Then
			where = _clause.JoinConditions("CalcDesc_DescM")
		Else
			where = New JoinCondition("CalcDesc_DescM", _DescMedicao.Parameters.CalcDesc_DescM, "", WhereParameter.Operand.Equal, False, Nothing, "DescMedicao")
			_clause.AddJoinCondition(where)	
		End If
		Return where
	End Get
End Property

Public ReadOnly Property Tipo_DescM() As JoinCondition
	Get
		Dim where As JoinCondition
		If _clause.JoinConditions.ContainsKey("Tipo_DescM") Then
			where = _clause.JoinConditions("Tipo_DescM")
		Else
			where = New JoinCondition("Tipo_DescM", _DescMedicao.Parameters.Tipo_DescM, "", WhereParameter.Operand.Equal, False, Nothing, "DescMedicao")
			_clause.AddJoinCondition(where)	
		End If
		Return where
	End Get
End Property

Public ReadOnly Property CodMedOrigem_DescM() As JoinCondition
	Get
		Dim where As JoinCondition
		If _clause.JoinConditions.ContainsKey("CodMedOrigem_DescM") Then
			where = _clause.JoinConditions("CodMedOrigem_DescM")
		Else
			where = New JoinCondition("CodMedOrigem_DescM", _DescMedicao.Parameters.CodMedOrigem_DescM, "", WhereParameter.Operand.Equal, False, Nothing, "DescMedicao")
			_clause.AddJoinCondition(where)	
		End If
		Return where
	End Get
End Property

Public ReadOnly Property CodDescI_DescM() As JoinCondition
	Get
		Dim where As JoinCondition
		If _clause.JoinConditions.ContainsKey("CodDescI_DescM") Then
			where = _clause.JoinConditions("CodDescI_DescM")
		Else
			where = New JoinCondition("CodDescI_DescM", _DescMedicao.Parameters.CodDescI_DescM, "", WhereParameter.Operand.Equal, False, Nothing, "DescMedicao")
			_clause.AddJoinCondition(where)	
		End If
		Return where
	End Get
End Property

Public ReadOnly Property TaxaDescI_DescM() As JoinCondition
	Get
		Dim where As JoinCondition
		If _clause.JoinConditions.ContainsKey("TaxaDescI_DescM") Then
			where = _clause.JoinConditions("TaxaDescI_DescM")
		Else
			where = New JoinCondition("TaxaDescI_DescM", _DescMedicao.Parameters.TaxaDescI_DescM, "", WhereParameter.Operand.Equal, False, Nothing, "DescMedicao")
			_clause.AddJoinCondition(where)	
		End If
		Return where
	End Get
End Property

Public ReadOnly Property Item_descM() As JoinCondition
	Get
		Dim where As JoinCondition
		If _clause.JoinConditions.ContainsKey("Item_descM") Then
			where = _clause.JoinConditions("Item_descM")
		Else
			where = New JoinCondition("Item_descM", _DescMedicao.Parameters.Item_descM, "", WhereParameter.Operand.Equal, False, Nothing, "DescMedicao")
			_clause.AddJoinCondition(where)	
		End If
		Return where
	End Get
End Property


Private _clause as JoinParameter
End Class


#Region "Where Clause"

  ''' <summary>
  ''' The JoinParameter passed in is the one held by the join list. JoinsProxy.Item creates a new
  ''' wrapper around it on each lookup.
  ''' </summary>
  Public Sub New(ByVal JParameter as JoinParameter)
   Me._joinparameter = JParameter
  End Sub

		''' <summary>
		''' Result columns are recorded on the JoinParameter itself, so they persist even after this
		''' wrapper is discarded.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName as String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the stored conditions and the per-column caches together. Clearing only the
		''' dictionary would leave cached properties returning conditions that are no longer
		''' registered on the JoinParameter.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_DescM_J = Nothing
			Me._Contrato_DescM_J = Nothing
			Me._CodMed_DescM_J = Nothing
			Me._NumDescMed_DescM_J = Nothing
			Me._Valor_DescM_J = Nothing
			Me._Obs_DescM_J = Nothing
			Me._CalcDesc_DescM_J = Nothing
			Me._Tipo_DescM_J = Nothing
			Me._CodMedOrigem_DescM_J = Nothing
			Me._CodDescI_DescM_J = Nothing
			Me._TaxaDescI_DescM_J = Nothing
			Me._Item_descM_J = Nothing
		End Sub

''' <summary>
''' Returns the condition for a column, creating and registering it on first use. When the key
''' already exists, the stored condition is returned and the Operand argument is not applied.
''' </summary>
Public Function AddJoinCondition(FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

Dim JoinConditionKey as String

If FromJoinClause Is Nothing Then
	JoinConditionKey		= ColumnParameter.Name.Replace("@", "")
Else
	' With a source clause the key is qualified by that clause's alias. Example: alias "M" and
	' "@CodMed_DescM" give "[M].[CodMed_DescM]", so the same column joined from two aliases yields
	' two separate conditions.
	JoinConditionKey		= "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
End If	

Dim JoinConditionResult as JoinCondition

If _joinparameter.JoinConditions.ContainsKey(JoinConditionKey) Then
	JoinConditionResult = _joinparameter.JoinConditions.Item(JoinConditionKey)
Else
	' The new condition passes Nothing as its table argument, where the tearoff properties pass
	' "DescMedicao".
	JoinConditionResult		= New JoinCondition(JoinConditionKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
	_joinparameter.AddJoinCondition(JoinConditionResult)
End If

Return JoinConditionResult

End Function


''' <summary>
''' Caches the tearoff result per wrapper. Because the tearoff also looks up existing conditions by
''' key, a fresh wrapper from JoinsProxy still returns the already stored condition.
''' </summary>
Public ReadOnly Property [Empresa_DescM]() As JoinCondition
Get
	If Me._Empresa_DescM_J Is Nothing Then
		Me._Empresa_DescM_J = TearOff.Empresa_DescM
	End If
	Return Me._Empresa_DescM_J
End Get
End Property

Private _Empresa_DescM_J As JoinCondition = Nothing
Public ReadOnly Property [Contrato_DescM]() As JoinCondition
Get
	If Me._Contrato_DescM_J Is Nothing Then
		Me._Contrato_DescM_J = TearOff.Contrato_DescM
	End If
	Return Me._Contrato_DescM_J
End Get
End Property

Private _Contrato_DescM_J As JoinCondition = Nothing
Public ReadOnly Property [CodMed_DescM]() As JoinCondition
Get
	If Me._CodMed_DescM_J Is Nothing Then
		Me._CodMed_DescM_J = TearOff.CodMed_DescM
	End If
	Return Me._CodMed_DescM_J
End Get
End Property

Private _CodMed_DescM_J As JoinCondition = Nothing
Public ReadOnly Property [NumDescMed_DescM]() As JoinCondition
Get
	If Me._NumDescMed_DescM_J Is Nothing Then
		Me._NumDescMed_DescM_J = TearOff.NumDescMed_DescM
	End If
	Return Me._NumDescMed_DescM_J
End Get
End Property

Private _NumDescMed_DescM_J As JoinCondition = Nothing
Public ReadOnly Property [Valor_DescM]() As JoinCondition
Get
	If Me._Valor_DescM_J Is Nothing Then
		Me._Valor_DescM_J = TearOff.Valor_DescM
	End If
	Return Me._Valor_DescM_J
End Get
End Property

Private _Valor_DescM_J As JoinCondition = Nothing
Public ReadOnly Property [Obs_DescM]() As JoinCondition
Get
	If Me._Obs_DescM_J Is Nothing Then
		Me._Obs_DescM_J = TearOff.Obs_DescM
	End If
	Return Me._Obs_DescM_J
End Get
End Property

Private _Obs_DescM_J As JoinCondition = Nothing
Public ReadOnly Property [CalcDesc_DescM]() As JoinCondition
Get
	If Me._CalcDesc_DescM_J Is Nothing Then
		Me._CalcDesc_DescM_J = TearOff.CalcDesc_DescM
	End If
	Return Me._CalcDesc_DescM_J
End Get
End Property

Private _CalcDesc_DescM_J As JoinCondition = Nothing
Public ReadOnly Property [Tipo_DescM]() As JoinCondition
Get
	If Me._Tipo_DescM_J Is Nothing Then
		Me._Tipo_DescM_J = TearOff.Tipo_DescM
	End If
	Return Me._Tipo_DescM_J
End Get
End Property

Private _Tipo_DescM_J As JoinCondition = Nothing
Public ReadOnly Property [CodMedOrigem_DescM]() As JoinCondition
Get
	If Me._CodMedOrigem_DescM_J Is Nothing Then
		Me._CodMedOrigem_DescM_J = TearOff.CodMedOrigem_DescM
	End If
	Return Me._CodMedOrigem_DescM_J
End Get
End Property

Private _CodMedOrigem_DescM_J As JoinCondition = Nothing
Public ReadOnly Property [CodDescI_DescM]() As JoinCondition
Get
	If Me._CodDescI_DescM_J Is Nothing Then
		Me._CodDescI_DescM_J = TearOff.CodDescI_DescM
	End If
	Return Me._CodDescI_DescM_J
End Get
End Property

Private _CodDescI_DescM_J As JoinCondition = Nothing
Public ReadOnly Property [TaxaDescI_DescM]() As JoinCondition
Get
	If Me._TaxaDescI_DescM_J Is Nothing Then
		Me._TaxaDescI_DescM_J = TearOff.TaxaDescI_DescM
	End If
	Return Me._TaxaDescI_DescM_J
End Get
End Property

Private _TaxaDescI_DescM_J As JoinCondition = Nothing
Public ReadOnly Property [Item_descM]() As JoinCondition
Get
	If Me._Item_descM_J Is Nothing Then
		Me._Item_descM_J = TearOff.Item_descM
	End If
	Return Me._Item_descM_J
End Get
End Property

Private _Item_descM_J As JoinCondition = Nothing
''' <summary>
''' The JoinParameter that all conditions and result columns of this wrapper are written to.
''' </summary>
Private _joinparameter as JoinParameter
#End Region	
	
End Class

''' <summary>
''' Created by the Joins property on first access and handed to the base Query once, so later reads
''' return the same list the query already holds.
''' </summary>
Private _joins As JoinsProxy = Nothing

Public ReadOnly Property Joins As JoinsProxy

     Get

         If (Me._joins Is Nothing) Then
	    		
	_joins = new JoinsProxy()
     		' SetJoins is called only when the proxy is first created. Replacing _joins elsewhere
     		' without calling SetJoins again would leave the query pointing at the old list.
     		MyBase.Query.SetJoins(_joins)

 	    End If

      Return Me._joins

End Get

End Property


''' <summary>
''' The inherited join list, with an indexer that returns this table's JoinClause wrapper instead of
''' the raw JoinParameter.
''' </summary>
<Global.System.Runtime.InteropServices.ComVisible(false)> Public Class JoinsProxy

Inherits DynamicQuery.ListJoinsParameter

''' <summary>
''' Returns Nothing for an alias the list does not contain, so callers must check the result before
''' reading column properties.
''' </summary>
Public Overloads Default ReadOnly Property Item( JoinedAlias As String) As JoinClause
	        Get
	            If (Me.Contains(JoinedAlias)) Then
		            ' A new JoinClause is built on each lookup, so its per-column caches start
		            ' empty every time. The conditions themselves are kept in the underlying
		            ' JoinParameter, which the tearoff reuses.
		            Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
	            End If
      End Get
  End Property
End Class


''' <summary>
''' Runs ValidaDadosNotNull. The bare Throw rethrows the original exception with its stack trace
''' unchanged.
''' </summary>
Private Sub ValidaDados(ByVal objDescMedicaoInfo As DescMedicaoInfo)
Try
ValidaDadosNotNull(objDescMedicaoInfo)
Catch Ex As Exception
Throw
End Try
End Sub

Private Sub ValidaDELETE(ByVal CodMed_DescM As Integer, ByVal Contrato_DescM As Integer, ByVal Empresa_DescM As Short, ByVal NumDescMed_DescM As Integer)

End Sub	

Private Sub ValidaDadosNotNull(ByVal objDescMedicaoInfo As DescMedicaoInfo)

Dim MsgRequired As String = ""

Try

' ExceptionValoresInvalidos is raised only when MsgRequired holds text; an empty message lets the
' call return normally.
If Not MsgRequired = "" Then
	Throw New ExceptionValoresInvalidos("",MsgRequired)
End If

Catch Ex As Exception
	Throw
End Try

End Sub

''' <summary>
''' Stages an info object into the local row set. If a row with the same key is already loaded it is
''' overwritten in place; otherwise a new row is added, and every column of that row is then set
''' from the info.
''' </summary>
Public Overloads Sub AddNew( ByVal objDescMedicaoInfo as DescMedicaoInfo )

Try
'Valida Dados
ValidaDados(objDescMedicaoInfo)	  

' With no rows loaded there is nothing to search, so the Else branch always adds a new row.
If Me.RowCount <> 0 Then
	
	' FindByPrimaryKey moves the current row to the match for the info's key, so the assignments
	' below write into that existing row.
	Me.FindByPrimaryKey(objDescMedicaoInfo)
	
	' EOF after the search is treated as no matching row, and only then is a new row added. When a
	' match exists, AddNew edits it instead of creating a duplicate key.
	If Me.DefaultView.EOF Then 
	
		MyBase.AddNew()
	
	End If
	
Else

	MyBase.AddNew()
		
End If


' The four key columns are copied without a null check. The other columns pass NULL through using
' the info's own IsColumnNull test.
Me.[Empresa_DescM] = objDescMedicaoInfo.Empresa_DescM
Me.[Contrato_DescM] = objDescMedicaoInfo.Contrato_DescM
Me.[CodMed_DescM] = objDescMedicaoInfo.CodMed_DescM
Me.[NumDescMed_DescM] = objDescMedicaoInfo.NumDescMed_DescM
' Example: an info whose Valor_DescM is NULL leaves the row's Valor_DescM NULL instead of writing
' the Double default of 0.
If objDescMedicaoInfo.IsColumnNull(objDescMedicaoInfo.ColumnNames().Valor_DescM) Then 
    Me.SetColumnNull(objDescMedicaoInfo.ColumnNames().Valor_DescM)
Else
	Me.[Valor_DescM] = objDescMedicaoInfo.Valor_DescM
End If

If objDescMedicaoInfo.IsColumnNull(objDescMedicaoInfo.ColumnNames().Obs_DescM) Then 
    Me.SetColumnNull(objDescMedicaoInfo.ColumnNames().Obs_DescM)
Else
	Me.[Obs_DescM] = objDescMedicaoInfo.Obs_DescM
End If

If objDescMedicaoInfo.IsColumnNull(objDescMedicaoInfo.ColumnNames().CalcDesc_DescM) Then 
    Me.SetColumnNull(objDescMedicaoInfo.ColumnNames().CalcDesc_DescM)
Else
	Me.[CalcDesc_DescM] = objDescMedicaoInfo.CalcDesc_DescM
End If

If objDescMedicaoInfo.IsColumnNull(objDescMedicaoInfo.ColumnNames().Tipo_DescM) Then 
    Me.SetColumnNull(objDescMedicaoInfo.ColumnNames().Tipo_DescM)
Else
	Me.[Tipo_DescM] = objDescMedicaoInfo.Tipo_DescM
End If

If objDescMedicaoInfo.IsColumnNull(objDescMedicaoInfo.ColumnNames().CodMedOrigem_DescM) Then 
    Me.SetColumnNull(objDescMedicaoInfo.ColumnNames().CodMedOrigem_DescM)
Else
	Me.[CodMedOrigem_DescM] = objDescMedicaoInfo.CodMedOrigem_DescM
End If

If objDescMedicaoInfo.IsColumnNull(objDescMedicaoInfo.ColumnNames().CodDescI_DescM) Then 
    Me.SetColumnNull(objDescMedicaoInfo.ColumnNames().CodDescI_DescM)
Else
	Me.[CodDescI_DescM] = objDescMedicaoInfo.CodDescI_DescM
End If

If objDescMedicaoInfo.IsColumnNull(objDescMedicaoInfo.ColumnNames().TaxaDescI_DescM) Then 
    Me.SetColumnNull(objDescMedicaoInfo.ColumnNames().TaxaDescI_DescM)
Else
	Me.[TaxaDescI_DescM] = objDescMedicaoInfo.TaxaDescI_DescM
End If

   If objDescMedicaoInfo.IsColumnNull(objDescMedicaoInfo.ColumnNames().Item_descM) Then
       Me.SetColumnNull(objDescMedicaoInfo.ColumnNames().Item_descM)
   Else
       Me.[Item_descM] = objDescMedicaoInfo.Item_descM
   End If

        Catch Ex As Exception
Throw
End Try

End Sub


''' <summary>
''' Validates and then hands the whole info to the base Insert. The catch block rethrows unchanged,
''' so any exception from either step reaches the caller.
''' </summary>
Public Sub Insert( ByVal objDescMedicaoInfo as DescMedicaoInfo )

Try
'Valida Dados
ValidaDados(objDescMedicaoInfo)	   
MyBase.Insert(objDescMedicaoInfo)
Catch Ex As Exception
Throw
End Try

End Sub


''' <summary>
''' Same flow as Insert, ending in the base Alter, so validation always runs before the base class
''' sees the info.
''' </summary>
Public Sub Alter( ByVal objDescMedicaoInfo as DescMedicaoInfo )

Try
'Valida Dados
ValidaDados(objDescMedicaoInfo)	
MyBase.Alter(objDescMedicaoInfo)
Catch Ex As Exception
Throw
End Try

End Sub

''' <summary>
''' Builds an info holding only the four key values and routes it through the info overload. Callers
''' can delete by key without loading the row first.
''' </summary>
Public Overloads Sub Delete(ByVal CodMed_DescM As Integer, ByVal Contrato_DescM As Integer, ByVal Empresa_DescM As Short, ByVal NumDescMed_DescM As Integer)
Try
'Valida Dados
ValidaDELETE(CodMed_DescM, Contrato_DescM, Empresa_DescM, NumDescMed_DescM)

Dim objDescMedicaoInfo As New DescMedicaoInfo()
objDescMedicaoInfo.Empresa_DescM = Empresa_DescM

objDescMedicaoInfo.Contrato_DescM = Contrato_DescM

objDescMedicaoInfo.CodMed_DescM = CodMed_DescM

objDescMedicaoInfo.NumDescMed_DescM = NumDescMed_DescM

' Calls the info overload on this instance, so the local row set is updated the same way as a
' direct call with an info.
Me.Delete(objDescMedicaoInfo)
Catch Ex As Exception
Throw
End Try
End Sub	

''' <summary>
''' Deletes through the base class and then, if rows are loaded, removes the matching row from the
''' local set while keeping the caller's position and filter.
''' </summary>
Public Overloads Sub Delete( ByVal objDescMedicaoInfo as DescMedicaoInfo )
Dim objDescMedicao As New DescMedicao()
Try
'Valida Dados
ValidaDELETE( objDescMedicaoInfo.CodMed_DescM, objDescMedicaoInfo.Contrato_DescM, objDescMedicaoInfo.Empresa_DescM, objDescMedicaoInfo.NumDescMed_DescM)

' The base Delete receives the caller's full info. The local cleanup below relies only on its four
' key values.
MyBase.Delete(objDescMedicaoInfo)

' With no rows loaded there is no local copy to remove, so the position and filter are not stored
' or restored.
If Me.RowCount <> 0 Then

	' Must run before FindByPrimaryKey moves the cursor. RestaurarPosicaoFiltro below then returns
	' the caller to where they were.
	Me.ArmazenarPosicaoEFiltro()

	' A separate key-only info is passed to FindByPrimaryKey, so the search uses only the four key
	' values.
	Dim objDescMedicaoInfoKey As New DescMedicaoInfo

	objDescMedicaoInfoKey.Empresa_DescM = objDescMedicaoInfo.Empresa_DescM

	objDescMedicaoInfoKey.Contrato_DescM = objDescMedicaoInfo.Contrato_DescM

	objDescMedicaoInfoKey.CodMed_DescM = objDescMedicaoInfo.CodMed_DescM

	objDescMedicaoInfoKey.NumDescMed_DescM = objDescMedicaoInfo.NumDescMed_DescM

    		    Me.FindByPrimaryKey(objDescMedicaoInfoKey)

	' A matching row is deleted on the default view and the change is accepted only for that
	' current row, leaving pending edits on other rows untouched.
	If Not Me.DefaultView.EOF Then
		Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
		Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
	End If

	' Restores the position and filter saved earlier. Both the found and not-found paths reach
	' this call.
	Me.RestaurarPosicaoFiltro()

End If	
Catch Ex As Exception
Throw
End Try
End Sub	

''' <summary>
''' Copies the current row into a new DescMedicaoInfo. Columns that are NULL on the row are
''' left unset on the info. When the view is at BOF or EOF, which happens with no current
''' row, the info is returned with nothing set.
''' </summary>
Public Function GetInfoData() As DescMedicaoInfo

Dim objDescMedicaoInfo As New DescMedicaoInfo()

If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
' The four key columns are copied without checking for NULL, unlike the columns that follow.
objDescMedicaoInfo.Empresa_DescM= Me.[Empresa_DescM]
objDescMedicaoInfo.Contrato_DescM= Me.[Contrato_DescM]
objDescMedicaoInfo.CodMed_DescM= Me.[CodMed_DescM]
objDescMedicaoInfo.NumDescMed_DescM= Me.[NumDescMed_DescM]
If Not Me.IsColumnNull(ColumnNames.Valor_DescM) Then
	objDescMedicaoInfo.Valor_DescM= Me.[Valor_DescM]
End If

If Not Me.IsColumnNull(ColumnNames.Obs_DescM) Then
	objDescMedicaoInfo.Obs_DescM= Me.[Obs_DescM]
End If

If Not Me.IsColumnNull(ColumnNames.CalcDesc_DescM) Then
	objDescMedicaoInfo.CalcDesc_DescM= Me.[CalcDesc_DescM]
End If

If Not Me.IsColumnNull(ColumnNames.Tipo_DescM) Then
	objDescMedicaoInfo.Tipo_DescM= Me.[Tipo_DescM]
End If

If Not Me.IsColumnNull(ColumnNames.CodMedOrigem_DescM) Then
	objDescMedicaoInfo.CodMedOrigem_DescM= Me.[CodMedOrigem_DescM]
End If

If Not Me.IsColumnNull(ColumnNames.CodDescI_DescM) Then
	objDescMedicaoInfo.CodDescI_DescM= Me.[CodDescI_DescM]
End If

If Not Me.IsColumnNull(ColumnNames.TaxaDescI_DescM) Then
	objDescMedicaoInfo.TaxaDescI_DescM= Me.[TaxaDescI_DescM]
End If

   If Not Me.IsColumnNull(ColumnNames.Item_descM) Then
       objDescMedicaoInfo.Item_descM = Me.[Item_descM]
   End If

End If

Return objDescMedicaoInfo

End Function

''' <summary>
''' Each property calls CriaADODBAParameter on every read and returns a new Parameter named "@" plus
''' the column name. Code that strips "@" from these names to get column names depends on this
''' naming.
''' </summary>
<Global.System.Runtime.InteropServices.ComVisible(false)> Public Class Parameters

Public Shared ReadOnly Property Empresa_DescM As UAUADODB.Parameter
Get
	' The types declared here must match the typed accessors: SmallInt for Short, Int for Integer,
	' TinyInt for Byte, VarChar for String.
	Return UAUADODBUtil.CriaADODBAParameter("@Empresa_DescM", SqlDbType.SmallInt, 0)
End Get
End Property


Public Shared ReadOnly Property Contrato_DescM As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@Contrato_DescM", SqlDbType.Int, 0)
End Get
End Property


Public Shared ReadOnly Property CodMed_DescM As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@CodMed_DescM", SqlDbType.Int, 0)
End Get
End Property


Public Shared ReadOnly Property NumDescMed_DescM As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@NumDescMed_DescM", SqlDbType.Int, 0)
End Get
End Property


Public Shared ReadOnly Property Valor_DescM As UAUADODB.Parameter
Get
	' The two Double columns use an ADO DataTypeEnum value rather than SqlDbType and pass the
	' extra arguments 18 and 6S, unlike the other columns.
	Return UAUADODBUtil.CriaADODBAParameter("@Valor_DescM", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
End Get
End Property


Public Shared ReadOnly Property Obs_DescM As UAUADODB.Parameter
Get
	' Obs_DescM is declared as VarChar with length 500, and CodDescI_DescM as VarChar with length
	' 5.
	Return UAUADODBUtil.CriaADODBAParameter("@Obs_DescM", SqlDbType.VarChar, 500)
End Get
End Property


Public Shared ReadOnly Property CalcDesc_DescM As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@CalcDesc_DescM", SqlDbType.TinyInt, 0)
End Get
End Property


Public Shared ReadOnly Property Tipo_DescM As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@Tipo_DescM", SqlDbType.TinyInt, 0)
End Get
End Property


Public Shared ReadOnly Property CodMedOrigem_DescM As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@CodMedOrigem_DescM", SqlDbType.Int, 0)
End Get
End Property


Public Shared ReadOnly Property CodDescI_DescM As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@CodDescI_DescM", SqlDbType.VarChar, 5)
End Get
End Property


Public Shared ReadOnly Property TaxaDescI_DescM As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@TaxaDescI_DescM", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
End Get
End Property

        Public Shared ReadOnly Property Item_descM As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Item_descM", SqlDbType.SmallInt, 0)
            End Get
        End Property


    End Class

''' <summary>
''' Exposes one equality WhereParameter per column, registered on the owning entity's Query under
''' QuerySource. The first read of a column creates and registers its parameter; later reads return
''' the cached one until WhereClauseReset.
''' </summary>
<Global.System.Runtime.InteropServices.ComVisible(false)> Public Class WhereClause

#Region "TearOff's"
	''' <summary>
	''' Each property read builds a new WhereParameter and registers it with the Query. Reading
	''' TearOff directly twice for a column therefore adds two filters, and the cached properties on
	''' WhereClause exist to prevent that.
	''' </summary>
	<Global.System.Runtime.InteropServices.ComVisible(false)> Public class TearOffWhereParameter

        Public Sub New(ByVal clause As WhereClause)
            Me._clause = clause
        End Sub


		Public ReadOnly Property [Empresa_DescM]() As WhereParameter
            Get
                ' Every filter defaults to Operand.Equal; callers change the operand and value on
                ' the returned object.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_DescM, Parameters.Empresa_DescM, WhereParameter.Operand.Equal)
                ' Registration is scoped by QuerySource, so filters apply to this entity's table
                ' even when joins bring in other tables.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

		Public ReadOnly Property [Contrato_DescM]() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_DescM, Parameters.Contrato_DescM, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

		Public ReadOnly Property [CodMed_DescM]() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CodMed_DescM, Parameters.CodMed_DescM, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

		Public ReadOnly Property [NumDescMed_DescM]() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumDescMed_DescM, Parameters.NumDescMed_DescM, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

		Public ReadOnly Property [Valor_DescM]() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_DescM, Parameters.Valor_DescM, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

		Public ReadOnly Property [Obs_DescM]() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_DescM, Parameters.Obs_DescM, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

		Public ReadOnly Property [CalcDesc_DescM]() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CalcDesc_DescM, Parameters.CalcDesc_DescM, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

		Public ReadOnly Property [Tipo_DescM]() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_DescM, Parameters.Tipo_DescM, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

		Public ReadOnly Property [CodMedOrigem_DescM]() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CodMedOrigem_DescM, Parameters.CodMedOrigem_DescM, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

		Public ReadOnly Property [CodDescI_DescM]() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CodDescI_DescM, Parameters.CodDescI_DescM, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

		Public ReadOnly Property [TaxaDescI_DescM]() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.TaxaDescI_DescM, Parameters.TaxaDescI_DescM, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

		Public ReadOnly Property [Item_descM]() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_descM, Parameters.Item_descM, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

Private _clause as WhereClause
End Class
#End Region

''' <summary>
''' Created on first use of TearOff and then reused, so all tearoff reads go through one object
''' bound to this clause.
''' </summary>
Private _tearOff As TearOffWhereParameter

Public ReadOnly Property TearOff() As TearOffWhereParameter
Get
If Me._tearOff Is Nothing Then
	Me._tearOff = New TearOffWhereParameter(Me)
End If
Return Me._tearOff
End Get
End Property

	''' <summary>
	''' The entity supplies both the Query that collects the filters and the QuerySource they are
	''' registered under.
	''' </summary>
	Public Sub New(ByVal entity As BusinessEntity)
Me._entity = entity
End Sub


	''' <summary>
	''' Caches the first WhereParameter for the column, so repeated reads configure the same
	''' registered filter instead of adding new ones.
	''' </summary>
	Public ReadOnly Property [Empresa_DescM]() As WhereParameter
        Get
            If Me._Empresa_DescM_W Is Nothing Then
                Me._Empresa_DescM_W = TearOff.Empresa_DescM
            End If
            Return Me._Empresa_DescM_W
        End Get
    End Property

Private _Empresa_DescM_W As WhereParameter = Nothing
	Public ReadOnly Property [Contrato_DescM]() As WhereParameter
        Get
            If Me._Contrato_DescM_W Is Nothing Then
                Me._Contrato_DescM_W = TearOff.Contrato_DescM
            End If
            Return Me._Contrato_DescM_W
        End Get
    End Property

Private _Contrato_DescM_W As WhereParameter = Nothing
	Public ReadOnly Property [CodMed_DescM]() As WhereParameter
        Get
            If Me._CodMed_DescM_W Is Nothing Then
                Me._CodMed_DescM_W = TearOff.CodMed_DescM
            End If
            Return Me._CodMed_DescM_W
        End Get
    End Property

Private _CodMed_DescM_W As WhereParameter = Nothing
	Public ReadOnly Property [NumDescMed_DescM]() As WhereParameter
        Get
            If Me._NumDescMed_DescM_W Is Nothing Then
                Me._NumDescMed_DescM_W = TearOff.NumDescMed_DescM
            End If
            Return Me._NumDescMed_DescM_W
        End Get
    End Property

Private _NumDescMed_DescM_W As WhereParameter = Nothing
	Public ReadOnly Property [Valor_DescM]() As WhereParameter
        Get
            If Me._Valor_DescM_W Is Nothing Then
                Me._Valor_DescM_W = TearOff.Valor_DescM
            End If
            Return Me._Valor_DescM_W
        End Get
    End Property

Private _Valor_DescM_W As WhereParameter = Nothing
	Public ReadOnly Property [Obs_DescM]() As WhereParameter
        Get
            If Me._Obs_DescM_W Is Nothing Then
                Me._Obs_DescM_W = TearOff.Obs_DescM
            End If
            Return Me._Obs_DescM_W
        End Get
    End Property

Private _Obs_DescM_W As WhereParameter = Nothing
	Public ReadOnly Property [CalcDesc_DescM]() As WhereParameter
        Get
            If Me._CalcDesc_DescM_W Is Nothing Then
                Me._CalcDesc_DescM_W = TearOff.CalcDesc_DescM
            End If
            Return Me._CalcDesc_DescM_W
        End Get
    End Property

Private _CalcDesc_DescM_W As WhereParameter = Nothing
	Public ReadOnly Property [Tipo_DescM]() As WhereParameter
        Get
            If Me._Tipo_DescM_W Is Nothing Then
                Me._Tipo_DescM_W = TearOff.Tipo_DescM
            End If
            Return Me._Tipo_DescM_W
        End Get
    End Property

Private _Tipo_DescM_W As WhereParameter = Nothing
	Public ReadOnly Property [CodMedOrigem_DescM]() As WhereParameter
        Get
            If Me._CodMedOrigem_DescM_W Is Nothing Then
                Me._CodMedOrigem_DescM_W = TearOff.CodMedOrigem_DescM
            End If
            Return Me._CodMedOrigem_DescM_W
        End Get
    End Property

Private _CodMedOrigem_DescM_W As WhereParameter = Nothing
	Public ReadOnly Property [CodDescI_DescM]() As WhereParameter
        Get
            If Me._CodDescI_DescM_W Is Nothing Then
                Me._CodDescI_DescM_W = TearOff.CodDescI_DescM
            End If
            Return Me._CodDescI_DescM_W
        End Get
    End Property

Private _CodDescI_DescM_W As WhereParameter = Nothing
	Public ReadOnly Property [TaxaDescI_DescM]() As WhereParameter
        Get
            If Me._TaxaDescI_DescM_W Is Nothing Then
                Me._TaxaDescI_DescM_W = TearOff.TaxaDescI_DescM
            End If
            Return Me._TaxaDescI_DescM_W
        End Get
    End Property

Private _TaxaDescI_DescM_W As WhereParameter = Nothing
	Public ReadOnly Property [Item_descM]() As WhereParameter
        Get
            If Me._Item_descM_W Is Nothing Then
                Me._Item_descM_W = TearOff.Item_descM
            End If
            Return Me._Item_descM_W
        End Get
    End Property

Private _Item_descM_W As WhereParameter = Nothing

    ''' <summary>
    ''' Clears every cached column parameter and flushes the Query's where parameters together, so
    ''' the next column read registers a fresh filter.
    ''' </summary>
    Public Sub WhereClauseReset()

    	Me._Empresa_DescM_W = Nothing
    	Me._Contrato_DescM_W = Nothing
    	Me._CodMed_DescM_W = Nothing
    	Me._NumDescMed_DescM_W = Nothing
    	Me._Valor_DescM_W = Nothing
    	Me._Obs_DescM_W = Nothing
    	Me._CalcDesc_DescM_W = Nothing
    	Me._Tipo_DescM_W = Nothing
    	Me._CodMedOrigem_DescM_W = Nothing
    	Me._CodDescI_DescM_W = Nothing
    	Me._TaxaDescI_DescM_W = Nothing
        Me._Item_descM_W = Nothing

  ' The Query is flushed after the caches are cleared. Clearing only the caches would leave the
  ' old filters in the query, and flushing alone would leave properties returning parameters that
  ' are no longer registered.
  Me._entity.Query.FlushWhereParameters()

    End Sub

		Private _entity As BusinessEntity
End Class

''' <summary>
''' Works the same way as WhereClause, but builds AggregateParameters and registers them with the
''' Query's aggregate list instead of its filters.
''' </summary>
<Global.System.Runtime.InteropServices.ComVisible(false)> Public Class AggregateClause

#Region "AggregateParameter TearOff's"
''' <summary>
''' Each property read builds a new AggregateParameter and registers it, so reading a tearoff column
''' twice adds two aggregates.
''' </summary>
<Global.System.Runtime.InteropServices.ComVisible(false)> Public class TearOffAggregateParameter

Public Sub New(ByVal clause As AggregateClause)
Me._clause = clause
End Sub


Public ReadOnly Property [Empresa_DescM]() As AggregateParameter
        Get
            ' The aggregate is built from the column name and its Parameter definition; callers
            ' set the aggregate details on the returned object.
            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_DescM, Parameters.Empresa_DescM)
            Me._clause._entity.Query.AddAggregateParameter(where)
            Return where
        End Get
    End Property

Public ReadOnly Property [Contrato_DescM]() As AggregateParameter
        Get
            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_DescM, Parameters.Contrato_DescM)
            Me._clause._entity.Query.AddAggregateParameter(where)
            Return where
        End Get
    End Property

Public ReadOnly Property [CodMed_DescM]() As AggregateParameter
        Get
            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodMed_DescM, Parameters.CodMed_DescM)
            Me._clause._entity.Query.AddAggregateParameter(where)
            Return where
        End Get
    End Property

Public ReadOnly Property [NumDescMed_DescM]() As AggregateParameter
        Get
            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumDescMed_DescM, Parameters.NumDescMed_DescM)
            Me._clause._entity.Query.AddAggregateParameter(where)
            Return where
        End Get
    End Property

Public ReadOnly Property [Valor_DescM]() As AggregateParameter
        Get
            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_DescM, Parameters.Valor_DescM)
            Me._clause._entity.Query.AddAggregateParameter(where)
            Return where
        End Get
    End Property

Public ReadOnly Property [Obs_DescM]() As AggregateParameter
        Get
            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_DescM, Parameters.Obs_DescM)
            Me._clause._entity.Query.AddAggregateParameter(where)
            Return where
        End Get
    End Property

Public ReadOnly Property [CalcDesc_DescM]() As AggregateParameter
        Get
            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CalcDesc_DescM, Parameters.CalcDesc_DescM)
            Me._clause._entity.Query.AddAggregateParameter(where)
            Return where
        End Get
    End Property

Public ReadOnly Property [Tipo_DescM]() As AggregateParameter
        Get
            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_DescM, Parameters.Tipo_DescM)
            Me._clause._entity.Query.AddAggregateParameter(where)
            Return where
        End Get
    End Property

Public ReadOnly Property [CodMedOrigem_DescM]() As AggregateParameter
        Get
            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodMedOrigem_DescM, Parameters.CodMedOrigem_DescM)
            Me._clause._entity.Query.AddAggregateParameter(where)
            Return where
        End Get
    End Property

Public ReadOnly Property [CodDescI_DescM]() As AggregateParameter
        Get
            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodDescI_DescM, Parameters.CodDescI_DescM)
            Me._clause._entity.Query.AddAggregateParameter(where)
            Return where
        End Get
    End Property

Public ReadOnly Property [TaxaDescI_DescM]() As AggregateParameter
        Get
            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TaxaDescI_DescM, Parameters.TaxaDescI_DescM)
            Me._clause._entity.Query.AddAggregateParameter(where)
            Return where
        End Get
    End Property

Public ReadOnly Property [Item_descM]() As AggregateParameter
        Get
            Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_descM, Parameters.Item_descM)
            Me._clause._entity.Query.AddAggregateParameter(where)
            Return where
        End Get
    End Property


Private _clause as AggregateClause
End Class
#End Region	

''' <summary>
''' Created on first use of TearOff and then reused, binding all aggregate tearoff reads to this
''' clause.
''' </summary>
Private _tearOff As TearOffAggregateParameter

Public ReadOnly Property TearOff() As TearOffAggregateParameter
Get
If Me._tearOff Is Nothing Then
	Me._tearOff = New TearOffAggregateParameter(Me)
End If
Return Me._tearOff
End Get
End Property

	Public Sub New(ByVal entity As BusinessEntity)
Me._entity = entity
End Sub


	''' <summary>
	''' Caches the first AggregateParameter per column. The backing fields reuse the _W suffix from
	''' WhereClause but hold aggregate parameters.
	''' </summary>
	Public ReadOnly Property [Empresa_DescM]() As AggregateParameter
        Get
            If Me._Empresa_DescM_W Is Nothing Then
                Me._Empresa_DescM_W = TearOff.Empresa_DescM
            End If
            Return Me._Empresa_DescM_W
        End Get
    End Property

Private _Empresa_DescM_W As AggregateParameter = Nothing
	Public ReadOnly Property [Contrato_DescM]() As AggregateParameter
        Get
            If Me._Contrato_DescM_W Is Nothing Then
                Me._Contrato_DescM_W = TearOff.Contrato_DescM
            End If
            Return Me._Contrato_DescM_W
        End Get
    End Property

Private _Contrato_DescM_W As AggregateParameter = Nothing
	Public ReadOnly Property [CodMed_DescM]() As AggregateParameter
        Get
            If Me._CodMed_DescM_W Is Nothing Then
                Me._CodMed_DescM_W = TearOff.CodMed_DescM
            End If
            Return Me._CodMed_DescM_W
        End Get
    End Property

Private _CodMed_DescM_W As AggregateParameter = Nothing
	Public ReadOnly Property [NumDescMed_DescM]() As AggregateParameter
        Get
            If Me._NumDescMed_DescM_W Is Nothing Then
                Me._NumDescMed_DescM_W = TearOff.NumDescMed_DescM
            End If
            Return Me._NumDescMed_DescM_W
        End Get
    End Property

Private _NumDescMed_DescM_W As AggregateParameter = Nothing
	Public ReadOnly Property [Valor_DescM]() As AggregateParameter
        Get
            If Me._Valor_DescM_W Is Nothing Then
                Me._Valor_DescM_W = TearOff.Valor_DescM
            End If
            Return Me._Valor_DescM_W
        End Get
    End Property

Private _Valor_DescM_W As AggregateParameter = Nothing
	Public ReadOnly Property [Obs_DescM]() As AggregateParameter
        Get
            If Me._Obs_DescM_W Is Nothing Then
                Me._Obs_DescM_W = TearOff.Obs_DescM
            End If
            Return Me._Obs_DescM_W
        End Get
    End Property

Private _Obs_DescM_W As AggregateParameter = Nothing
	Public ReadOnly Property [CalcDesc_DescM]() As AggregateParameter
        Get
            If Me._CalcDesc_DescM_W Is Nothing Then
                Me._CalcDesc_DescM_W = TearOff.CalcDesc_DescM
            End If
            Return Me._CalcDesc_DescM_W
        End Get
    End Property

Private _CalcDesc_DescM_W As AggregateParameter = Nothing
	Public ReadOnly Property [Tipo_DescM]() As AggregateParameter
        Get
            If Me._Tipo_DescM_W Is Nothing Then
                Me._Tipo_DescM_W = TearOff.Tipo_DescM
            End If
            Return Me._Tipo_DescM_W
        End Get
    End Property

Private _Tipo_DescM_W As AggregateParameter = Nothing
	Public ReadOnly Property [CodMedOrigem_DescM]() As AggregateParameter
        Get
            If Me._CodMedOrigem_DescM_W Is Nothing Then
                Me._CodMedOrigem_DescM_W = TearOff.CodMedOrigem_DescM
            End If
            Return Me._CodMedOrigem_DescM_W
        End Get
    End Property

Private _CodMedOrigem_DescM_W As AggregateParameter = Nothing
	Public ReadOnly Property [CodDescI_DescM]() As AggregateParameter
        Get
            If Me._CodDescI_DescM_W Is Nothing Then
                Me._CodDescI_DescM_W = TearOff.CodDescI_DescM
            End If
            Return Me._CodDescI_DescM_W
        End Get
    End Property

Private _CodDescI_DescM_W As AggregateParameter = Nothing
	Public ReadOnly Property [TaxaDescI_DescM]() As AggregateParameter
        Get
            If Me._TaxaDescI_DescM_W Is Nothing Then
                Me._TaxaDescI_DescM_W = TearOff.TaxaDescI_DescM
            End If
            Return Me._TaxaDescI_DescM_W
        End Get
    End Property

Private _TaxaDescI_DescM_W As AggregateParameter = Nothing
	Public ReadOnly Property [Item_descM]() As AggregateParameter
        Get
            If Me._Item_descM_W Is Nothing Then
                Me._Item_descM_W = TearOff.Item_descM
            End If
            Return Me._Item_descM_W
        End Get
    End Property

Private _Item_descM_W As AggregateParameter = Nothing

''' <summary>
''' Clears the per-column aggregate caches and then flushes the Query's aggregate parameters,
''' keeping the cache and the query in step.
''' </summary>
Public Sub AggregateClauseReset()

    	Me._Empresa_DescM_W = Nothing
    	Me._Contrato_DescM_W = Nothing
    	Me._CodMed_DescM_W = Nothing
    	Me._NumDescMed_DescM_W = Nothing
    	Me._Valor_DescM_W = Nothing
    	Me._Obs_DescM_W = Nothing
    	Me._CalcDesc_DescM_W = Nothing
    	Me._Tipo_DescM_W = Nothing
    	Me._CodMedOrigem_DescM_W = Nothing
    	Me._CodDescI_DescM_W = Nothing
    	Me._TaxaDescI_DescM_W = Nothing
        Me._Item_descM_W = Nothing
  Me._entity.Query.FlushAggregateParameters()

    End Sub

	Private _entity As BusinessEntity
End Class

''' <summary>
''' Constant column names shared by GetInfoData, AddNew's null checks, and the where and aggregate
''' clauses. They must match the names used with GetField and in Parameters.
''' </summary>
<Global.System.Runtime.InteropServices.ComVisible(false)> Public Class ColumnNames

Public Const [Empresa_DescM] As String = "Empresa_DescM"
Public Const [Contrato_DescM] As String = "Contrato_DescM"
Public Const [CodMed_DescM] As String = "CodMed_DescM"
Public Const [NumDescMed_DescM] As String = "NumDescMed_DescM"
Public Const [Valor_DescM] As String = "Valor_DescM"
Public Const [Obs_DescM] As String = "Obs_DescM"
Public Const [CalcDesc_DescM] As String = "CalcDesc_DescM"
Public Const [Tipo_DescM] As String = "Tipo_DescM"
Public Const [CodMedOrigem_DescM] As String = "CodMedOrigem_DescM"
Public Const [CodDescI_DescM] As String = "CodDescI_DescM"
Public Const [TaxaDescI_DescM] As String = "TaxaDescI_DescM"
        Public Const [Item_descM] As String = "Item_descM"
End Class


    ''' <summary>
    ''' COM-visible copy of ColumnNames. ComClass lets the
    ''' ComClass attribute generate the COM interface.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class DescMedicaoColumnNames
        ''' <summary>
        ''' Each property returns the matching ColumnNames constant, so COM callers see the same
        ''' strings .NET callers use.
        ''' </summary>
        Public ReadOnly Property [Empresa_DescM]() As String
            Get
                Return ColumnNames.Empresa_DescM
            End Get
        End Property
        Public ReadOnly Property [Contrato_DescM]() As String
            Get
                Return ColumnNames.Contrato_DescM
            End Get
        End Property
        Public ReadOnly Property [CodMed_DescM]() As String
            Get
                Return ColumnNames.CodMed_DescM
            End Get
        End Property
        Public ReadOnly Property [NumDescMed_DescM]() As String
            Get
                Return ColumnNames.NumDescMed_DescM
            End Get
        End Property
        Public ReadOnly Property [Valor_DescM]() As String
            Get
                Return ColumnNames.Valor_DescM
            End Get
        End Property
        Public ReadOnly Property [Obs_DescM]() As String
            Get
                Return ColumnNames.Obs_DescM
            End Get
        End Property
        Public ReadOnly Property [CalcDesc_DescM]() As String
            Get
                Return ColumnNames.CalcDesc_DescM
            End Get
        End Property
        Public ReadOnly Property [Tipo_DescM]() As String
            Get
                Return ColumnNames.Tipo_DescM
            End Get
        End Property
        Public ReadOnly Property [CodMedOrigem_DescM]() As String
            Get
                Return ColumnNames.CodMedOrigem_DescM
            End Get
        End Property
        Public ReadOnly Property [CodDescI_DescM]() As String
            Get
                Return ColumnNames.CodDescI_DescM
            End Get
        End Property
        Public ReadOnly Property [TaxaDescI_DescM]() As String
            Get
                Return ColumnNames.TaxaDescI_DescM
            End Get
        End Property
        Public ReadOnly Property [Item_descM]() As String
            Get
                Return ColumnNames.Item_descM
            End Get
        End Property
    End Class
End Class
