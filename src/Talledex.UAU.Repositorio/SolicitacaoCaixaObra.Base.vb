' Maps the SolicitacaoCaixaObra table onto an ADO-based entity. Typed and string-typed column
' properties read and write the current recordset row, and Info objects carry one row in and out
' through AddNew, Insert, Alter, Delete and GetInfoData. Insert, update and delete commands are
' built from the shared Parameters factory. The append order in CreateParameters fixes the
' positional binding and puts the identity key last. Query building goes through lazily created
' WhereClause, AggregateClause and JoinsProxy objects. These register conditions, aggregates and
' joins in the base entity's Query and cache one handle per column until they are reset.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Entity bound to the SolicitacaoCaixaObra table. Every SQL string built here uses QuerySource
''' as the table name, and the Num_SolCx identity column is the only key.
''' </summary>
Public MustInherit Class _SolicitacaoCaixaObra
	Inherits Talledex.UAU.DAL.SqlClientEntity

   ''' <summary>
   ''' Holds one Field slot per column. Every typed and s_ property passes its slot to GetField
   ''' together with the matching ColumnNames constant, so the slot and the constant must always
   ''' name the same column.
   ''' </summary>
   Private fields As New MyFields
       ''' <summary>
       ''' Both clause fields stay Nothing until the Where or Aggregate property first runs. From
       ''' then on this entity reuses the same clause object and its cached per-column parameters.
       ''' </summary>
       Private _whereClause As WhereClause = Nothing
       Private _aggregateClause As AggregateClause = Nothing

   Public Sub New() 
       ' Set before any load or command is built, because LoadAll, LoadByPrimaryKey, the INSERT
       ' and DELETE text and every WhereParameter registration read QuerySource.
       Me.QuerySource = "SolicitacaoCaixaObra"
   End Sub

#Region "LoadAll"

   ''' <summary>
   ''' Adds an empty row through the base class with no validation and no copying. The overload
   ''' further down that takes an Info validates first and then fills the row.
   ''' </summary>
   Public Overrides Sub AddNew()
	MyBase.AddNew()
End Sub

''' <summary>
''' Reads every row of the table with no WHERE clause. The Boolean result is passed straight through
''' from LoadFromSql.
''' </summary>
Public Function LoadAll () As Boolean
       Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
End Function

#End Region

#Region "LoadByPrimaryKey"

''' <summary>
''' Num_SolCx is the only key column, so this query matches at most one row. The Boolean result is
''' whatever LoadFromSql reports for it.
''' </summary>
Public Overridable Function LoadByPrimaryKey(Num_SolCx As Int32) As Boolean 

	Dim paramList As ListDictionary = New ListDictionary()
       	Dim sqlStr As String = ""
       				' The ListDictionary maps a parameter object from Parameters.Num_SolCx to the
       				' caller's value. The same list feeds both the declaration text and the
       				' execution of the query.
       				paramList.Add(Parameters.Num_SolCx, Num_SolCx)

				' The declaration text is computed first and the SELECT is appended to it, so
				' @Num_SolCx is declared ahead of the WHERE that compares against it.
				sqlStr = UAUADODBUtil.CriaDeclaracaoParametros(paramList)

	
       ' The key value never enters the SQL string. With key 42 the text still ends in Num_SolCx =
       ' @Num_SolCx, and 42 travels only in paramList.
       sqlStr += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _
				 "Num_SolCx = @Num_SolCx" 
				 

       Return MyBase.LoadFromSql(sqlStr, paramList)

End Function
#End Region				

#Region "ColumnNamesCOM"

   ''' <summary>
   ''' A Static local in an instance method is kept per instance, so each entity creates its
   ''' column-name object once and then reuses it.
   ''' </summary>
   Public Function ColumnNamesCOM() As SolicitacaoCaixaObraColumnNames
       Static colNames As SolicitacaoCaixaObraColumnNames
       If colNames Is Nothing Then
           colNames = New SolicitacaoCaixaObraColumnNames()
       End If
       Return colNames
   End Function

#End Region
				
			#Region "Properties" 
	''' <summary>
	''' Identity key. GetInsertCommand leaves it out of the INSERT column list and reads it back as
	''' an output parameter, so a value set here is not written by that command.
	''' </summary>
	Public Overridable Property Num_SolCx As Int32
		Get
			' Each typed property pairs its MyFields slot with the matching ColumnNames constant
			' in GetField and hands the result to the base Get or Set helper for its .NET type.
			' Changing a column's type means changing both helpers and the matching Parameters
			' entry.
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_SolCx, ColumnNames.Num_SolCx))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.Num_SolCx, ColumnNames.Num_SolCx), Value)
		End Set
	End Property

	''' <summary>
	''' Int16 matches the SmallInt parameter, so values range from -32768 to 32767. AddNew copies it
	''' with no NULL check, and validation does not look at it.
	''' </summary>
	Public Overridable Property Empresa_SolCx As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_SolCx, ColumnNames.Empresa_SolCx))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.Empresa_SolCx, ColumnNames.Empresa_SolCx), Value)
		End Set
	End Property

	''' <summary>
	''' Required column, sent as varchar of length 5. ValidaDadosNotNull lists it when the Info
	''' holds Nothing here.
	''' </summary>
	Public Overridable Property Obra_SolCx As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_SolCx, ColumnNames.Obra_SolCx))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Obra_SolCx, ColumnNames.Obra_SolCx), Value)
		End Set
	End Property

	''' <summary>
	''' Sent as an Int parameter. Like Empresa_SolCx it is copied as a plain value, so an Info that
	''' never set it passes 0.
	''' </summary>
	Public Overridable Property CodPes_SolCx As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_SolCx, ColumnNames.CodPes_SolCx))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.CodPes_SolCx, ColumnNames.CodPes_SolCx), Value)
		End Set
	End Property

	''' <summary>
	''' Required column, sent as varchar(10). It is checked for Nothing in the same way as
	''' Obra_SolCx.
	''' </summary>
	Public Overridable Property CodIns_SolCx As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodIns_SolCx, ColumnNames.CodIns_SolCx))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CodIns_SolCx, ColumnNames.CodIns_SolCx), Value)
		End Set
	End Property

	''' <summary>
	''' Kept as a Double on the entity and sent as adDouble, so no decimal type is involved in this
	''' class. A value such as 0.1 is held as the nearest Double.
	''' </summary>
	Public Overridable Property Valor_SolCx As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor_SolCx, ColumnNames.Valor_SolCx))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.Valor_SolCx, ColumnNames.Valor_SolCx), Value)
		End Set
	End Property

	''' <summary>
	''' Required date, checked by ValidaDadosNotNull against the midnight constant and sent as a
	''' DateTime parameter.
	''' </summary>
	Public Overridable Property DtVencimento_SolCx As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtVencimento_SolCx, ColumnNames.DtVencimento_SolCx))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DtVencimento_SolCx, ColumnNames.DtVencimento_SolCx), Value)
		End Set
	End Property

	''' <summary>
	''' Optional text up to 255 characters. AddNew and GetInfoData test its NULL state explicitly
	''' instead of copying the value blindly.
	''' </summary>
	Public Overridable Property Observacao_SolCx As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Observacao_SolCx, ColumnNames.Observacao_SolCx))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Observacao_SolCx, ColumnNames.Observacao_SolCx), Value)
		End Set
	End Property

	''' <summary>
	''' Byte matches the TinyInt parameter, so the range is 0 through 255. NULL is handled here the
	''' same way as for Observacao_SolCx in AddNew and GetInfoData.
	''' </summary>
	Public Overridable Property Anexos_SolCx As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_SolCx, ColumnNames.Anexos_SolCx))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Anexos_SolCx, ColumnNames.Anexos_SolCx), Value)
		End Set
	End Property

	''' <summary>
	''' Required date, checked by the same midnight test as DtVencimento_SolCx. The value comes from
	''' the Info, and nothing in this class stamps it automatically.
	''' </summary>
	Public Overridable Property DtAlteracao_SolCx As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtAlteracao_SolCx, ColumnNames.DtAlteracao_SolCx))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DtAlteracao_SolCx, ColumnNames.DtAlteracao_SolCx), Value)
		End Set
	End Property

	''' <summary>
	''' Required text, sent as varchar(8), so longer values exceed the declared parameter size.
	''' </summary>
	Public Overridable Property UsuarioAlteracao_SolCx As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsuarioAlteracao_SolCx, ColumnNames.UsuarioAlteracao_SolCx))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.UsuarioAlteracao_SolCx, ColumnNames.UsuarioAlteracao_SolCx), Value)
		End Set
	End Property

	''' <summary>
	''' Boolean sent through a Bit parameter. It is optional, so AddNew can set it to NULL and
	''' GetInfoData leaves the Info untouched when it is NULL.
	''' </summary>
	Public Overridable Property Reembolso_SolCx As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.Reembolso_SolCx, ColumnNames.Reembolso_SolCx))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(fields.Reembolso_SolCx, ColumnNames.Reembolso_SolCx), Value)
		End Set
	End Property


''' <summary>
''' The s_ properties map NULL to an empty string and an empty string back to NULL. An empty
''' string therefore cannot be stored in a text column through them. Other text is parsed into
''' the typed property.
''' </summary>
Public Overridable Property s_Num_SolCx As String
	Get
		' NULL is tested by column name before the Field is read, so the formatting helper below
		' runs only for a non-NULL key.
		If MyBase.IsColumnNull(ColumnNames.Num_SolCx) Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_SolCx, ColumnNames.Num_SolCx))
		End If
	End Get
	Set
		' Any other non-empty text goes through the typed setter, so a value that fails to
		' parse stops here and the column keeps its old value.
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.Num_SolCx)
		Else
			' The parsed value is assigned through Me.Num_SolCx, so an override of the typed
			' property also sees writes made through the string form.
			Me.Num_SolCx = MyBase.SetIntegerAsString(Value)        
		End If
	End Set
End Property

''' <summary>
''' Example: a row whose Empresa_SolCx is NULL reads as "", and writing "" back sets NULL again, so
''' NULL round-trips. Writing "12" goes through SetShortAsString and then the Int16 setter.
''' </summary>
Public Overridable Property s_Empresa_SolCx As String
	Get
		If MyBase.IsColumnNull(ColumnNames.Empresa_SolCx) Then
			Return String.Empty
		Else
			' GetShortAsString runs only for a non-NULL column, so it never receives a NULL value
			' from this getter.
			Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_SolCx, ColumnNames.Empresa_SolCx))
		End If
	End Get
	Set
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.Empresa_SolCx)
		Else
			Me.Empresa_SolCx = MyBase.SetShortAsString(Value)        
		End If
	End Set
End Property

Public Overridable Property s_Obra_SolCx As String
	Get
		' For text columns the string form adds only the NULL mapping. The value itself passes
		' through GetStringAsString and SetStringAsString.
		If MyBase.IsColumnNull(ColumnNames.Obra_SolCx) Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_SolCx, ColumnNames.Obra_SolCx))
		End If
	End Get
	Set
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.Obra_SolCx)
		Else
			' Non-empty text is assigned through the typed Obra_SolCx property, so its varchar(5)
			' parameter size still applies when the row is saved.
			Me.Obra_SolCx = MyBase.SetStringAsString(Value)        
		End If
	End Set
End Property

Public Overridable Property s_CodPes_SolCx As String
	Get
		If MyBase.IsColumnNull(ColumnNames.CodPes_SolCx) Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_SolCx, ColumnNames.CodPes_SolCx))
		End If
	End Get
	Set
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.CodPes_SolCx)
		Else
			Me.CodPes_SolCx = MyBase.SetIntegerAsString(Value)        
		End If
	End Set
End Property

Public Overridable Property s_CodIns_SolCx As String
	Get
		If MyBase.IsColumnNull(ColumnNames.CodIns_SolCx) Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_SolCx, ColumnNames.CodIns_SolCx))
		End If
	End Get
	Set
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.CodIns_SolCx)
		Else
			Me.CodIns_SolCx = MyBase.SetStringAsString(Value)        
		End If
	End Set
End Property

Public Overridable Property s_Valor_SolCx As String
	Get
		If MyBase.IsColumnNull(ColumnNames.Valor_SolCx) Then
			Return String.Empty
		Else
			' Numeric text is formatted by GetDoubleAsString on read and parsed by
			' SetDoubleAsString on write. Any format rules for the decimal separator come from
			' those two helpers.
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_SolCx, ColumnNames.Valor_SolCx))
		End If
	End Get
	Set
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.Valor_SolCx)
		Else
			Me.Valor_SolCx = MyBase.SetDoubleAsString(Value)        
		End If
	End Set
End Property

Public Overridable Property s_DtVencimento_SolCx As String
	Get
		If MyBase.IsColumnNull(ColumnNames.DtVencimento_SolCx) Then
			Return String.Empty
		Else
			' Dates round-trip through GetDateTimeAsString and SetDateTimeAsString. Text written
			' here must be in a form the setter helper can parse.
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtVencimento_SolCx, ColumnNames.DtVencimento_SolCx))
		End If
	End Get
	Set
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.DtVencimento_SolCx)
		Else
			Me.DtVencimento_SolCx = MyBase.SetDateTimeAsString(Value)        
		End If
	End Set
End Property

Public Overridable Property s_Observacao_SolCx As String
	Get
		If MyBase.IsColumnNull(ColumnNames.Observacao_SolCx) Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Observacao_SolCx, ColumnNames.Observacao_SolCx))
		End If
	End Get
	Set
		If String.Empty = Value Then
			' Unlike the typed Observacao_SolCx setter, this turns "" into NULL. Setting ""
			' through the typed property instead writes an empty string.
			MyBase.SetColumnNull(ColumnNames.Observacao_SolCx)
		Else
			Me.Observacao_SolCx = MyBase.SetStringAsString(Value)        
		End If
	End Set
End Property

Public Overridable Property s_Anexos_SolCx As String
	Get
		If MyBase.IsColumnNull(ColumnNames.Anexos_SolCx) Then
			Return String.Empty
		Else
			Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_SolCx, ColumnNames.Anexos_SolCx))
		End If
	End Get
	Set
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.Anexos_SolCx)
		Else
			' The text is parsed to a Byte before assignment, so anything outside 0 through 255
			' cannot reach the TinyInt column through this path.
			Me.Anexos_SolCx = MyBase.SetByteAsString(Value)        
		End If
	End Set
End Property

Public Overridable Property s_DtAlteracao_SolCx As String
	Get
		If MyBase.IsColumnNull(ColumnNames.DtAlteracao_SolCx) Then
			Return String.Empty
		Else
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtAlteracao_SolCx, ColumnNames.DtAlteracao_SolCx))
		End If
	End Get
	Set
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.DtAlteracao_SolCx)
		Else
			Me.DtAlteracao_SolCx = MyBase.SetDateTimeAsString(Value)        
		End If
	End Set
End Property

Public Overridable Property s_UsuarioAlteracao_SolCx As String
	Get
		If MyBase.IsColumnNull(ColumnNames.UsuarioAlteracao_SolCx) Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.UsuarioAlteracao_SolCx, ColumnNames.UsuarioAlteracao_SolCx))
		End If
	End Get
	Set
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.UsuarioAlteracao_SolCx)
		Else
			Me.UsuarioAlteracao_SolCx = MyBase.SetStringAsString(Value)        
		End If
	End Set
End Property

Public Overridable Property s_Reembolso_SolCx As String
	Get
		If MyBase.IsColumnNull(ColumnNames.Reembolso_SolCx) Then
			Return String.Empty
		Else
			Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Reembolso_SolCx, ColumnNames.Reembolso_SolCx))
		End If
	End Get
	Set
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.Reembolso_SolCx)
		Else
			' Boolean text is converted by SetBooleanAsString, and reading uses
			' GetBooleanAsString, so both directions depend on those helpers' spelling of true and
			' false.
			Me.Reembolso_SolCx = MyBase.SetBooleanAsString(Value)        
		End If
	End Set
End Property

#End Region	

#Region "ColumnNames"
''' <summary>
''' Exposes the column names as read-only properties so COM callers can read them. The Const members
''' of ColumnNames below are hidden from COM.
''' </summary>
<ComClass()> _
   Public Class SolicitacaoCaixaObraColumnNames

	''' <summary>
	''' Each property returns the same literal as the matching constant in ColumnNames. A renamed
	''' column must be changed in both classes.
	''' </summary>
	Public ReadOnly Property Num_SolCx As String 
           Get
               Return "Num_SolCx"
           End Get
       End Property

	Public ReadOnly Property Empresa_SolCx As String 
           Get
               Return "Empresa_SolCx"
           End Get
       End Property

	Public ReadOnly Property Obra_SolCx As String 
           Get
               Return "Obra_SolCx"
           End Get
       End Property

	Public ReadOnly Property CodPes_SolCx As String 
           Get
               Return "CodPes_SolCx"
           End Get
       End Property

	Public ReadOnly Property CodIns_SolCx As String 
           Get
               Return "CodIns_SolCx"
           End Get
       End Property

	Public ReadOnly Property Valor_SolCx As String 
           Get
               Return "Valor_SolCx"
           End Get
       End Property

	Public ReadOnly Property DtVencimento_SolCx As String 
           Get
               Return "DtVencimento_SolCx"
           End Get
       End Property

	Public ReadOnly Property Observacao_SolCx As String 
           Get
               Return "Observacao_SolCx"
           End Get
       End Property

	Public ReadOnly Property Anexos_SolCx As String 
           Get
               Return "Anexos_SolCx"
           End Get
       End Property

	Public ReadOnly Property DtAlteracao_SolCx As String 
           Get
               Return "DtAlteracao_SolCx"
           End Get
       End Property

	Public ReadOnly Property UsuarioAlteracao_SolCx As String 
           Get
               Return "UsuarioAlteracao_SolCx"
           End Get
       End Property

	Public ReadOnly Property Reembolso_SolCx As String 
           Get
               Return "Reembolso_SolCx"
           End Get
       End Property

   End Class

#End Region	

#Region "Where Clause"
   ''' <summary>
   ''' Created on first use and kept for the life of the entity, so conditions set through it build
   ''' up until WhereClauseReset is called.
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
   ''' Follows the same lazy pattern as Where. There is one AggregateClause per entity, so
   ''' aggregates registered through it accumulate in the base Query until AggregateClauseReset is
   ''' called.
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
''' Builds the text INSERT INTO [SolicitacaoCaixaObra] ([Empresa_SolCx],...,[Reembolso_SolCx])
''' VALUES (?,...,?) SELECT ? = SCOPE_IDENTITY(). The statement has twelve "?" marks in all, one for
''' each appended parameter in append order.
''' </summary>
Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	Dim cmd As New UAUADODB.Command

   ' sFields collects the bracketed column names and sParam collects the matching "?" marks, in
   ' the same order as the parameter collection.
   Dim sFields As New StringBuilder
   Dim sParam As New StringBuilder

' adCmdText makes ADO send CommandText as a SQL batch rather than as a table or stored procedure
' name.
cmd.CommandType = CommandTypeEnum.adCmdText
   
   ' All twelve parameters are appended before the loop, so the column list is taken from the
   ' parameter collection rather than from a separate list of names.
   CreateParameters(cmd)

	' Num_SolCx is left out of the column list because GetIdentityField names it as the
	' identity column, so the server assigns its value. Every other appended parameter becomes
	' one column name with the "@" removed and one positional "?".
	For Each param As UAUADODB.Parameter In cmd.Parameters			
		If (param.Name <> Parameters.Num_SolCx.Name) Then 
           	sFields.Append("[")
           	' Removing "@" turns the parameter name into the column name. This relies on every
           	' parameter being named as the column with an "@" prefix.
           	sFields.Append(param.Name.Replace("@",""))
           	sFields.Append("],")
           
           	sParam.Append("?,")
		End If
	Next

	Dim p As New UAUADODB.Parameter
               
   ' The key is looked up by name in the command's own collection, so the direction change
   ' applies to the parameter that is actually sent.
   p = cmd.Parameters(Parameters.Num_SolCx.Name)
   
	' Setting the key as an output parameter is what lets "SELECT ? = SCOPE_IDENTITY()" return
	' the new key to the caller instead of sending a value in.
	p.Direction = ParameterDirectionEnum.adParamOutput
	
	' The single key placeholder after SCOPE_IDENTITY binds to the last appended parameter, so
	' Num_SolCx must stay last in CreateParameters. For the 11 other columns this builds 11
	' bracketed names and 11 "?" marks, and ToString(0, Length - 1) drops the trailing comma
	' from each list.
	cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
	" SELECT {3} = SCOPE_IDENTITY() " & _
	" ", New Object() {  Me.QuerySource, sFields.ToString(0, (sFields.Length - 1)), sParam.ToString(0, (sParam.Length - 1)), "?"})
	
	Return cmd
	
End Function

''' <summary>
''' Update uses all twelve parameters, key included, so GetSQLUpdate receives the key alongside the
''' changed columns.
''' </summary>
Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	Dim cmd As New UAUADODB.Command

cmd.CommandType = CommandTypeEnum.adCmdText
   
CreateParameters( cmd )

   ' The base class turns the parameter collection into the UPDATE text. A new column reaches this
   ' statement only through a new parameter in CreateParameters.
   cmd.CommandText = MyBase.GetSQLUpdate( cmd.Parameters )

   Return cmd

End Function

''' <summary>
''' Only the key parameter is appended, and the declaration prefix is built from the command before
''' the DELETE text is added to it.
''' </summary>
Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	Dim cmd As New UAUADODB.Command

cmd.CommandType = CommandTypeEnum.adCmdText		
   
	' Appends a new key parameter. The delete command carries no other column values.
	cmd.Parameters.Append( Parameters.Num_SolCx )
	
' The declaration built from the command's single parameter comes first. The DELETE is then
' appended with &=, so that this order holds.
cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

   ' The WHERE condition comes from GetWherePrimaryKey in the base class rather than being written
   ' here, and it is joined to the table name in brackets.
   cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

   Return cmd
End Function

''' <summary>
''' The append order is the binding order for the positional "?" marks. GetInsertCommand depends on
''' the non-key columns coming first and Num_SolCx coming last. Reordering or inserting a line here
''' shifts every value into the wrong column.
''' </summary>
Private Sub CreateParameters(cmd As UAUADODB.Command)
	' The non-key columns are appended in table order, Empresa_SolCx first. Each Parameters
	' property call builds its parameter through CriaADODBAParameter at the moment of the call.
	cmd.Parameters.Append( Parameters.Empresa_SolCx )

	cmd.Parameters.Append( Parameters.Obra_SolCx )

	cmd.Parameters.Append( Parameters.CodPes_SolCx )

	cmd.Parameters.Append( Parameters.CodIns_SolCx )

	cmd.Parameters.Append( Parameters.Valor_SolCx )

	cmd.Parameters.Append( Parameters.DtVencimento_SolCx )

	cmd.Parameters.Append( Parameters.Observacao_SolCx )

	cmd.Parameters.Append( Parameters.Anexos_SolCx )

	cmd.Parameters.Append( Parameters.DtAlteracao_SolCx )

	cmd.Parameters.Append( Parameters.UsuarioAlteracao_SolCx )

	cmd.Parameters.Append( Parameters.Reembolso_SolCx )

	' The update command uses this same parameter as well, so the base class receives the key
	' together with the other eleven parameters.
	cmd.Parameters.Append( Parameters.Num_SolCx )

End Sub

''' <summary>
''' The primary key and the identity column are the same single column, so inserts, updates,
''' deletes and key lookups all go through Num_SolCx.
''' </summary>
Protected Overrides Function GetPrimaryKeyFields() As String()

	Return New String() {ColumnNames.Num_SolCx}
	
End Function

''' <summary>
''' Returns the same column as GetPrimaryKeyFields. The identity column and the key list stay
''' aligned only while both methods name Num_SolCx.
''' </summary>
Protected Overrides Function GetIdentityField() As String

	Return ColumnNames.Num_SolCx 
   
   End Function 

   ''' <summary>
   ''' Positions the cursor by rewinding and stepping forward Index times. With RowCount 3, Item(2)
   ''' stops on the third row, Item(0) or any negative index stops on the first, and Item(3) or
   ''' higher steps twice to land on the last row.
   ''' </summary>
   Public Overloads Sub Item( Index As Integer ) 

         If Index >= Me.RowCount Then
           Me.Rewind()
           ' With RowCount 0 the range 0 To -2 is empty, so only Rewind runs, and the cursor is
           ' left wherever Rewind puts an empty recordset.
           For i As Integer = 0 To Me.RowCount-2
               MyBase.MoveNext
           Next
           Exit Sub
         End If
   	
         If Index <= 0 Then
           Me.Rewind()
           Exit Sub
         End If
   	
           Me.Rewind()
           ' Index 4 makes MoveNext run for i from 0 to 3. That is four steps from the first row,
           ' which lands on zero-based row 4.
           For i As Integer = 0 To Index-1
               MyBase.MoveNext
           Next

   End Sub	

#End Region	

#Region "JoinClause"

   ''' <summary>
   ''' Created by the Joins property and handed to the Query exactly once. Afterwards this entity
   ''' holds the same proxy the Query uses.
   ''' </summary>
   Private _joins As JoinsProxy = Nothing

   ''' <summary>
   ''' SetJoins is called only once, when the proxy is first created, so every later join added
   ''' through this property goes into the same query.
   ''' </summary>
   Public ReadOnly Property Joins As JoinsProxy
       Get
           If _joins Is Nothing Then
               _joins = New JoinsProxy()
               MyBase.Query.SetJoins(_joins)                
           End If

           Return _joins

       End Get
   End Property

#End Region	
#Region "Validações"

   ''' <summary>
   ''' The Try/Catch only rethrows with Throw, which keeps the original stack trace. The exception
   ''' thrown by ValidaDadosNotNull reaches the caller unchanged.
   ''' </summary>
   Private Sub ValidaDados(ByVal objSolicitacaoCaixaObraInfo As SolicitacaoCaixaObraInfo)      
       Try
           ValidaDadosNotNull(objSolicitacaoCaixaObraInfo)
       Catch ex As Exception
           Throw
       End Try
   End Sub

   Private Sub ValidaDELETE(ByVal Num_SolCx As Integer)     
   End Sub

   ''' <summary>
   ''' Collects every missing required field before throwing, so one exception reports all of them.
   ''' For example, missing Obra and DtAlteracao gives "Obra_SolCx,DtAlteracao_SolCx,", including
   ''' the trailing comma. Strings are rejected only when Nothing, so an empty string passes.
   ''' Empresa, CodPes and Valor are value types and are not checked, so zero passes too.
   ''' </summary>
   Private Sub ValidaDadosNotNull(ByVal objSolicitacaoCaixaObraInfo As SolicitacaoCaixaObraInfo)
       ' Each missing field adds its name plus a comma. An empty string after all checks means
       ' every required field is present.
       Dim sNullFields As String = ""

       Try			
		' Only five fields are checked here: three strings tested for Nothing and two dates tested
		' against midnight. Observacao, Anexos and Reembolso are optional.
		If objSolicitacaoCaixaObraInfo.Obra_SolCx Is Nothing Then
               sNullFields = sNullFields  & "Obra_SolCx,"
           End If	
		If objSolicitacaoCaixaObraInfo.CodIns_SolCx Is Nothing Then
               sNullFields = sNullFields  & "CodIns_SolCx,"
           End If	
		' Dates cannot be Nothing, so a date still equal to this midnight constant is treated
		' as not filled in.
		If objSolicitacaoCaixaObraInfo.DtVencimento_SolCx = CDate("#12:00:00 AM#") Then
               sNullFields = sNullFields  & "DtVencimento_SolCx,"
           End If	
		If objSolicitacaoCaixaObraInfo.DtAlteracao_SolCx = CDate("#12:00:00 AM#") Then
               sNullFields = sNullFields  & "DtAlteracao_SolCx,"
           End If	
		If objSolicitacaoCaixaObraInfo.UsuarioAlteracao_SolCx Is Nothing Then
               sNullFields = sNullFields  & "UsuarioAlteracao_SolCx,"
           End If	
          
           If sNullFields <> "" Then
               ' The first argument is an empty string and the second is the comma list, for
               ' example "CodIns_SolCx,UsuarioAlteracao_SolCx," when those two are Nothing.
               Throw New ExceptionValoresInvalidos("", sNullFields)
           End If
       Catch ex As Exception
           Throw
       End Try
   End Sub   

#End Region
#Region "AddNew"

   ''' <summary>
   ''' Fills an in-memory row from the Info without saving it. If rows are already loaded and one
   ''' has the same Num_SolCx, that row is overwritten. Otherwise a new row is added. Num_SolCx
   ''' itself is never copied, because it is the identity column.
   ''' </summary>
   Public Overloads Sub AddNew(ByVal objSolicitacaoCaixaObraInfo As SolicitacaoCaixaObraInfo)
       Try
           ' Validation runs before any row is added or located, so an invalid Info leaves the
           ' recordset unchanged.
           ValidaDados(objSolicitacaoCaixaObraInfo)

           ' FindByPrimaryKey searches the loaded rows. On an empty recordset there is nothing to
           ' search, so a row is added directly.
           If Me.RowCount <> 0 Then
               Me.FindByPrimaryKey(objSolicitacaoCaixaObraInfo)
               ' EOF after the search means no loaded row has the Info's key, so a new row is
               ' appended. If the key is found, the cursor sits on that row instead.
               If Me.DefaultView.EOF() Then
                   MyBase.AddNew()
               End If
           Else
               MyBase.AddNew()
           End If

		' From here on every assignment targets the current row, either the one found or the one
		' just added.
		Me.Empresa_SolCx = objSolicitacaoCaixaObraInfo.Empresa_SolCx 
		Me.Obra_SolCx = objSolicitacaoCaixaObraInfo.Obra_SolCx 
		Me.CodPes_SolCx = objSolicitacaoCaixaObraInfo.CodPes_SolCx 
		Me.CodIns_SolCx = objSolicitacaoCaixaObraInfo.CodIns_SolCx 
		Me.Valor_SolCx = objSolicitacaoCaixaObraInfo.Valor_SolCx 
		Me.DtVencimento_SolCx = objSolicitacaoCaixaObraInfo.DtVencimento_SolCx 
		' Only Observacao, Anexos and Reembolso carry NULL across from the Info. The other
		' columns are copied as plain values, so an unset value type arrives as its default,
		' for example 0 or a midnight date.
		If objSolicitacaoCaixaObraInfo.IsColumnNull(objSolicitacaoCaixaObraInfo.ColumnNames.Observacao_SolCx) Then 
               Me.SetColumnNull(objSolicitacaoCaixaObraInfo.ColumnNames.Observacao_SolCx)
		Else 	
			Me.Observacao_SolCx = objSolicitacaoCaixaObraInfo.Observacao_SolCx 
		End If
		If objSolicitacaoCaixaObraInfo.IsColumnNull(objSolicitacaoCaixaObraInfo.ColumnNames.Anexos_SolCx) Then 
               Me.SetColumnNull(objSolicitacaoCaixaObraInfo.ColumnNames.Anexos_SolCx)
		Else 	
			Me.Anexos_SolCx = objSolicitacaoCaixaObraInfo.Anexos_SolCx 
		End If
		Me.DtAlteracao_SolCx = objSolicitacaoCaixaObraInfo.DtAlteracao_SolCx 
		Me.UsuarioAlteracao_SolCx = objSolicitacaoCaixaObraInfo.UsuarioAlteracao_SolCx 
		If objSolicitacaoCaixaObraInfo.IsColumnNull(objSolicitacaoCaixaObraInfo.ColumnNames.Reembolso_SolCx) Then 
               Me.SetColumnNull(objSolicitacaoCaixaObraInfo.ColumnNames.Reembolso_SolCx)
		Else 	
			Me.Reembolso_SolCx = objSolicitacaoCaixaObraInfo.Reembolso_SolCx 
		End If

       Catch ex As Exception
           Throw
       End Try
   End Sub	

#End Region   
#Region "Insert"
   ''' <summary>
   ''' Validation runs before anything is sent. The returned key is whatever Num_SolCx the Info
   ''' holds after MyBase.Insert has run.
   ''' </summary>
   Public Function Insert(ByVal objSolicitacaoCaixaObraInfo As SolicitacaoCaixaObraInfo) As Int32
       Try
           ValidaDados(objSolicitacaoCaixaObraInfo)
           ' The base Insert receives the Info itself. The key returned on the next line is read
           ' from the Info after this call, not from this entity's row.
           MyBase.Insert( objSolicitacaoCaixaObraInfo )

		Return objSolicitacaoCaixaObraInfo.Num_SolCx 

       Catch ex As Exception
           Throw
       End Try
   End Function
#End Region
#Region "Alter"
   ''' <summary>
   ''' Applies the same required-field validation as Insert, so an incomplete Info throws before the
   ''' base Alter runs. No value is returned.
   ''' </summary>
   Public Sub Alter(ByVal objSolicitacaoCaixaObraInfo As SolicitacaoCaixaObraInfo)
       Try
           ValidaDados(objSolicitacaoCaixaObraInfo)			
           MyBase.Alter(objSolicitacaoCaixaObraInfo)

       Catch ex As Exception
           Throw
       End Try
   End Sub
#End Region

#Region "Delete"
   'Função Delete Sobrecarregada Overload ...
   Public Sub Delete(ByVal Num_SolCx As Int32)        				
   	
       Try
           ValidaDELETE(Num_SolCx)
        
        ' Only the key is set on the temporary Info, and its other fields keep their defaults.
        ' GetDeleteCommand appends only the Num_SolCx parameter.
        Dim objSolicitacaoCaixaObraInfo As New SolicitacaoCaixaObraInfo()            
               objSolicitacaoCaixaObraInfo.Num_SolCx = Num_SolCx

        ' Routing through the Info overload means the loaded rows are kept in step here as well.
        Delete(objSolicitacaoCaixaObraInfo)	        

       Catch ex As Exception
           Throw
       End Try
   End Sub
   ''' <summary>
   ''' Deletes in the database first, then removes the same key from the loaded recordset so the
   ''' in-memory rows match. The in-memory step runs only when rows are loaded.
   ''' </summary>
   Public Sub Delete(ByVal objSolicitacaoCaixaObraInfo As SolicitacaoCaixaObraInfo)  	
   	Dim oEntity As New SolicitacaoCaixaObra
       Try
           ValidaDELETE(objSolicitacaoCaixaObraInfo.Num_SolCx)			
           ' If the database delete throws, control leaves before the in-memory step, so the
           ' loaded rows are left as they were.
           MyBase.Delete(objSolicitacaoCaixaObraInfo)

           If Me.RowCount <> 0 Then
               ' FindByPrimaryKey moves the cursor and may change the filter, so both are saved
               ' here and restored afterwards. The caller's current row is preserved around the
               ' removal.
               Me.ArmazenarPosicaoEFiltro()
               Dim objInfoTemp As New SolicitacaoCaixaObraInfo

               ' A separate Info holding only the key is used for the search, which leaves the
               ' caller's Info unchanged.
               objInfoTemp.Num_SolCx = objSolicitacaoCaixaObraInfo.Num_SolCx

               Me.FindByPrimaryKey(objInfoTemp)
               ' EOF means the key was not among the loaded rows, so only the database delete took
               ' effect.
               If Not Me.DefaultView.EOF() Then
                   Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                   ' Accepting only the current row commits the local removal so it is not sent
                   ' again as a pending delete, and other pending edits are left untouched.
                   Me.AcceptChanges(AffectEnum.adAffectCurrent)
               End If

               Me.RestaurarPosicaoFiltro()
           End If

       Catch ex As Exception
           Throw
       End Try
   End Sub	
#End Region

#Region "GetInfoData"

   ''' <summary>
   ''' Copies the current row into a new Info by reading the typed properties, so an override of
   ''' those properties also changes what is returned.
   ''' </summary>
   Public Function GetInfoData() As SolicitacaoCaixaObraInfo
       
           Dim objSolicitacaoCaixaObraInfo As New SolicitacaoCaixaObraInfo

           ' The copy is skipped when EOF or BOF is set, that is, when there is no current row, as
           ' for an empty recordset. In that case the caller gets a fresh Info with default values.
           If Not Me.DefaultView.EOF() AndAlso Not Me.DefaultView.BOF() Then			
   				' The key is copied here, unlike AddNew, which never writes Num_SolCx into the
   				' row.
   				objSolicitacaoCaixaObraInfo.Num_SolCx = Num_SolCx 
   				objSolicitacaoCaixaObraInfo.Empresa_SolCx = Empresa_SolCx 
   				objSolicitacaoCaixaObraInfo.Obra_SolCx = Obra_SolCx 
   				objSolicitacaoCaixaObraInfo.CodPes_SolCx = CodPes_SolCx 
   				objSolicitacaoCaixaObraInfo.CodIns_SolCx = CodIns_SolCx 
   				objSolicitacaoCaixaObraInfo.Valor_SolCx = Valor_SolCx 
   				objSolicitacaoCaixaObraInfo.DtVencimento_SolCx = DtVencimento_SolCx 
   				' A NULL nullable column is not copied, so the Info field keeps its default
   				' value rather than becoming NULL.
   				If Not Me.IsColumnNull(ColumnNames.Observacao_SolCx) Then
       				objSolicitacaoCaixaObraInfo.Observacao_SolCx = Observacao_SolCx
       			End If
   				If Not Me.IsColumnNull(ColumnNames.Anexos_SolCx) Then
       				objSolicitacaoCaixaObraInfo.Anexos_SolCx = Anexos_SolCx
       			End If
   				objSolicitacaoCaixaObraInfo.DtAlteracao_SolCx = DtAlteracao_SolCx 
   				objSolicitacaoCaixaObraInfo.UsuarioAlteracao_SolCx = UsuarioAlteracao_SolCx 
   				If Not Me.IsColumnNull(ColumnNames.Reembolso_SolCx) Then
       				objSolicitacaoCaixaObraInfo.Reembolso_SolCx = Reembolso_SolCx
       			End If
           End If

           ' Each call builds a new Info, so changes to it do not reach the entity's row until it
           ' is passed back to Alter or AddNew.
           Return objSolicitacaoCaixaObraInfo

   End Function

#End Region

   ''' <summary>
   ''' Each read calls CriaADODBAParameter again, and nothing is cached in this class, so every
   ''' command appends parameters obtained separately. The names must keep the "@" prefix that
   ''' GetInsertCommand and AddJoinCondition strip off.
   ''' </summary>
   <ComVisible(False)> _
Public Class Parameters
				
   		Public Shared ReadOnly Property Num_SolCx             As UAUADODB.Parameter
           	Get
           	    Return UAUADODBUtil.CriaADODBAParameter("@Num_SolCx", System.Data.SqlDbType.Int ,0)    
           	End Get
       	End Property
       			
   		''' <summary>
   		''' Size 0 is passed here and for every Int, DateTime, TinyInt and Bit parameter. Only the
   		''' three varchar parameters and Valor_SolCx pass a nonzero size.
   		''' </summary>
   		Public Shared ReadOnly Property Empresa_SolCx             As UAUADODB.Parameter
           	Get
           	    Return UAUADODBUtil.CriaADODBAParameter("@Empresa_SolCx", System.Data.SqlDbType.SmallInt ,0)    
           	End Get
       	End Property
       			
   		Public Shared ReadOnly Property Obra_SolCx             As UAUADODB.Parameter
           	Get
           	    ' Passed as varchar of length 5. Codes here have the same limit as the CodIns
           	    ' varchar(10), Observacao varchar(255) and UsuarioAlteracao varchar(8)
           	    ' parameters below.
           	    Return UAUADODBUtil.CriaADODBAParameter("@Obra_SolCx", System.Data.SqlDbType.VarChar ,5)    
           	End Get
       	End Property
       			
   		Public Shared ReadOnly Property CodPes_SolCx             As UAUADODB.Parameter
           	Get
           	    Return UAUADODBUtil.CriaADODBAParameter("@CodPes_SolCx", System.Data.SqlDbType.Int ,0)    
           	End Get
       	End Property
       			
   		Public Shared ReadOnly Property CodIns_SolCx             As UAUADODB.Parameter
           	Get
           	    Return UAUADODBUtil.CriaADODBAParameter("@CodIns_SolCx", System.Data.SqlDbType.VarChar ,10)    
           	End Get
       	End Property
       			
   		Public Shared ReadOnly Property Valor_SolCx             As UAUADODB.Parameter
           	Get
           	    ' Unlike the others, this uses an ADO type with 18 and 6 passed as size
           	    ' arguments, and Valor_SolCx is a Double on the entity.
           	    Return UAUADODBUtil.CriaADODBAParameter("@Valor_SolCx", UAUADODB.DataTypeEnum.adDouble ,18, 6)    
           	End Get
       	End Property
       			
   		Public Shared ReadOnly Property DtVencimento_SolCx             As UAUADODB.Parameter
           	Get
           	    ' DtVencimento_SolCx and DtAlteracao_SolCx both use DateTime with size 0, matching
           	    ' the DateTime properties on the entity.
           	    Return UAUADODBUtil.CriaADODBAParameter("@DtVencimento_SolCx", System.Data.SqlDbType.DateTime ,0)    
           	End Get
       	End Property
       			
   		Public Shared ReadOnly Property Observacao_SolCx             As UAUADODB.Parameter
           	Get
           	    Return UAUADODBUtil.CriaADODBAParameter("@Observacao_SolCx", System.Data.SqlDbType.VarChar ,255)    
           	End Get
       	End Property
       			
   		Public Shared ReadOnly Property Anexos_SolCx             As UAUADODB.Parameter
           	Get
           	    Return UAUADODBUtil.CriaADODBAParameter("@Anexos_SolCx", System.Data.SqlDbType.TinyInt ,0)    
           	End Get
       	End Property
       			
   		Public Shared ReadOnly Property DtAlteracao_SolCx             As UAUADODB.Parameter
           	Get
           	    Return UAUADODBUtil.CriaADODBAParameter("@DtAlteracao_SolCx", System.Data.SqlDbType.DateTime ,0)    
           	End Get
       	End Property
       			
   		Public Shared ReadOnly Property UsuarioAlteracao_SolCx             As UAUADODB.Parameter
           	Get
           	    Return UAUADODBUtil.CriaADODBAParameter("@UsuarioAlteracao_SolCx", System.Data.SqlDbType.VarChar ,8)    
           	End Get
       	End Property
       			
   		Public Shared ReadOnly Property Reembolso_SolCx             As UAUADODB.Parameter
           	Get
           	    Return UAUADODBUtil.CriaADODBAParameter("@Reembolso_SolCx", System.Data.SqlDbType.Bit ,0)    
           	End Get
       	End Property

End Class

   ''' <summary>
   ''' These are Const strings, so each use is compiled into the caller as a literal. They are the
   ''' keys for GetField, IsColumnNull, SetColumnNull, WhereParameter and join-condition lookups.
   ''' </summary>
   <ComVisible(False)> _
   Public Class ColumnNames

	Public Const Num_SolCx As String = "Num_SolCx"
	Public Const Empresa_SolCx As String = "Empresa_SolCx"
	Public Const Obra_SolCx As String = "Obra_SolCx"
	Public Const CodPes_SolCx As String = "CodPes_SolCx"
	Public Const CodIns_SolCx As String = "CodIns_SolCx"
	Public Const Valor_SolCx As String = "Valor_SolCx"
	Public Const DtVencimento_SolCx As String = "DtVencimento_SolCx"
	Public Const Observacao_SolCx As String = "Observacao_SolCx"
	Public Const Anexos_SolCx As String = "Anexos_SolCx"
	Public Const DtAlteracao_SolCx As String = "DtAlteracao_SolCx"
	Public Const UsuarioAlteracao_SolCx As String = "UsuarioAlteracao_SolCx"
	Public Const Reembolso_SolCx As String = "Reembolso_SolCx"

End Class
Rem PRIVATE

Private Class MyFields
	''' <summary>
	''' Plain storage: each slot starts as Nothing, and the properties below return or replace it
	''' with no checks.
	''' </summary>
	Private _Num_SolCx As Field
	Private _Empresa_SolCx As Field
	Private _Obra_SolCx As Field
	Private _CodPes_SolCx As Field
	Private _CodIns_SolCx As Field
	Private _Valor_SolCx As Field
	Private _DtVencimento_SolCx As Field
	Private _Observacao_SolCx As Field
	Private _Anexos_SolCx As Field
	Private _DtAlteracao_SolCx As Field
	Private _UsuarioAlteracao_SolCx As Field
	Private _Reembolso_SolCx As Field

	Public Property Num_SolCx As Field
		Get        	
       	    Return _Num_SolCx
       	End Get
		Set 
			_Num_SolCx = Value
		End Set
	End Property
	Public Property Empresa_SolCx As Field
		Get        	
       	    Return _Empresa_SolCx
       	End Get
		Set 
			_Empresa_SolCx = Value
		End Set
	End Property
	Public Property Obra_SolCx As Field
		Get        	
       	    Return _Obra_SolCx
       	End Get
		Set 
			_Obra_SolCx = Value
		End Set
	End Property
	Public Property CodPes_SolCx As Field
		Get        	
       	    Return _CodPes_SolCx
       	End Get
		Set 
			_CodPes_SolCx = Value
		End Set
	End Property
	Public Property CodIns_SolCx As Field
		Get        	
       	    Return _CodIns_SolCx
       	End Get
		Set 
			_CodIns_SolCx = Value
		End Set
	End Property
	Public Property Valor_SolCx As Field
		Get        	
       	    Return _Valor_SolCx
       	End Get
		Set 
			_Valor_SolCx = Value
		End Set
	End Property
	Public Property DtVencimento_SolCx As Field
		Get        	
       	    Return _DtVencimento_SolCx
       	End Get
		Set 
			_DtVencimento_SolCx = Value
		End Set
	End Property
	Public Property Observacao_SolCx As Field
		Get        	
       	    Return _Observacao_SolCx
       	End Get
		Set 
			_Observacao_SolCx = Value
		End Set
	End Property
	Public Property Anexos_SolCx As Field
		Get        	
       	    Return _Anexos_SolCx
       	End Get
		Set 
			_Anexos_SolCx = Value
		End Set
	End Property
	Public Property DtAlteracao_SolCx As Field
		Get        	
       	    Return _DtAlteracao_SolCx
       	End Get
		Set 
			_DtAlteracao_SolCx = Value
		End Set
	End Property
	Public Property UsuarioAlteracao_SolCx As Field
		Get        	
       	    Return _UsuarioAlteracao_SolCx
       	End Get
		Set 
			_UsuarioAlteracao_SolCx = Value
		End Set
	End Property
	Public Property Reembolso_SolCx As Field
		Get        	
       	    Return _Reembolso_SolCx
       	End Get
		Set 
			_Reembolso_SolCx = Value
		End Set
	End Property

End Class

#Region "WhereClause"    
''' <summary>
''' Holds this entity's equality conditions. The _W fields cache one WhereParameter per column,
''' created through TearOff, and WhereClauseReset clears them together with the Query's conditions.
''' </summary>
<ComVisible(False)> Public Class WhereClause

       ''' <summary>
       ''' Keeps the entity so the tear-off can reach its Query and QuerySource when it registers a
       ''' condition.
       ''' </summary>
       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity          
       End Sub
	
       ''' <summary>
       ''' One TearOff is created per WhereClause. WhereClauseReset does not replace it, because it
       ''' holds only the back reference to this clause.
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
	''' The first read registers an equality condition on this column. Later reads return that
	''' same parameter until WhereClauseReset runs.
	''' </summary>
	Private _Num_SolCx_W As WhereParameter = Nothing
	Public ReadOnly Property Num_SolCx() As WhereParameter 
		Get
			If _Num_SolCx_W Is Nothing Then
				_Num_SolCx_W = TearOff.Num_SolCx
			End If
               Return _Num_SolCx_W
		End Get
	End Property
	Private _Empresa_SolCx_W As WhereParameter = Nothing
	Public ReadOnly Property Empresa_SolCx() As WhereParameter 
		Get
			If _Empresa_SolCx_W Is Nothing Then
				_Empresa_SolCx_W = TearOff.Empresa_SolCx
			End If
               Return _Empresa_SolCx_W
		End Get
	End Property
	Private _Obra_SolCx_W As WhereParameter = Nothing
	''' <summary>
	''' Example: reading Where.Obra_SolCx in two places returns the same WhereParameter, so only one
	''' Obra_SolCx equality condition is registered.
	''' </summary>
	Public ReadOnly Property Obra_SolCx() As WhereParameter 
		Get
			If _Obra_SolCx_W Is Nothing Then
				_Obra_SolCx_W = TearOff.Obra_SolCx
			End If
               Return _Obra_SolCx_W
		End Get
	End Property
	Private _CodPes_SolCx_W As WhereParameter = Nothing
	Public ReadOnly Property CodPes_SolCx() As WhereParameter 
		Get
			If _CodPes_SolCx_W Is Nothing Then
				_CodPes_SolCx_W = TearOff.CodPes_SolCx
			End If
               Return _CodPes_SolCx_W
		End Get
	End Property
	Private _CodIns_SolCx_W As WhereParameter = Nothing
	Public ReadOnly Property CodIns_SolCx() As WhereParameter 
		Get
			If _CodIns_SolCx_W Is Nothing Then
				_CodIns_SolCx_W = TearOff.CodIns_SolCx
			End If
               Return _CodIns_SolCx_W
		End Get
	End Property
	Private _Valor_SolCx_W As WhereParameter = Nothing
	Public ReadOnly Property Valor_SolCx() As WhereParameter 
		Get
			If _Valor_SolCx_W Is Nothing Then
				_Valor_SolCx_W = TearOff.Valor_SolCx
			End If
               Return _Valor_SolCx_W
		End Get
	End Property
	Private _DtVencimento_SolCx_W As WhereParameter = Nothing
	Public ReadOnly Property DtVencimento_SolCx() As WhereParameter 
		Get
			If _DtVencimento_SolCx_W Is Nothing Then
				_DtVencimento_SolCx_W = TearOff.DtVencimento_SolCx
			End If
               Return _DtVencimento_SolCx_W
		End Get
	End Property
	Private _Observacao_SolCx_W As WhereParameter = Nothing
	Public ReadOnly Property Observacao_SolCx() As WhereParameter 
		Get
			If _Observacao_SolCx_W Is Nothing Then
				_Observacao_SolCx_W = TearOff.Observacao_SolCx
			End If
               Return _Observacao_SolCx_W
		End Get
	End Property
	Private _Anexos_SolCx_W As WhereParameter = Nothing
	Public ReadOnly Property Anexos_SolCx() As WhereParameter 
		Get
			If _Anexos_SolCx_W Is Nothing Then
				_Anexos_SolCx_W = TearOff.Anexos_SolCx
			End If
               Return _Anexos_SolCx_W
		End Get
	End Property
	Private _DtAlteracao_SolCx_W As WhereParameter = Nothing
	Public ReadOnly Property DtAlteracao_SolCx() As WhereParameter 
		Get
			If _DtAlteracao_SolCx_W Is Nothing Then
				_DtAlteracao_SolCx_W = TearOff.DtAlteracao_SolCx
			End If
               Return _DtAlteracao_SolCx_W
		End Get
	End Property
	Private _UsuarioAlteracao_SolCx_W As WhereParameter = Nothing
	Public ReadOnly Property UsuarioAlteracao_SolCx() As WhereParameter 
		Get
			If _UsuarioAlteracao_SolCx_W Is Nothing Then
				_UsuarioAlteracao_SolCx_W = TearOff.UsuarioAlteracao_SolCx
			End If
               Return _UsuarioAlteracao_SolCx_W
		End Get
	End Property
	Private _Reembolso_SolCx_W As WhereParameter = Nothing
	Public ReadOnly Property Reembolso_SolCx() As WhereParameter 
		Get
			If _Reembolso_SolCx_W Is Nothing Then
				_Reembolso_SolCx_W = TearOff.Reembolso_SolCx
			End If
               Return _Reembolso_SolCx_W
		End Get
	End Property

       ''' <summary>
       ''' Only Query and QuerySource are used from the entity, to register conditions and to flush
       ''' them.
       ''' </summary>
       Private _entity As BusinessEntity        
       Private _tearOff As TearOffWhereParameter

       ''' <summary>
       ''' Both steps are needed. Clearing only the cache would leave old conditions in the query,
       ''' and flushing only the query would leave the cached parameters pointing at conditions
       ''' that are no longer applied.
       ''' </summary>
       Public Sub WhereClauseReset()

	_Num_SolCx_W = Nothing
	_Empresa_SolCx_W = Nothing
	_Obra_SolCx_W = Nothing
	_CodPes_SolCx_W = Nothing
	_CodIns_SolCx_W = Nothing
	_Valor_SolCx_W = Nothing
	_DtVencimento_SolCx_W = Nothing
	_Observacao_SolCx_W = Nothing
	_Anexos_SolCx_W = Nothing
	_DtAlteracao_SolCx_W = Nothing
	_UsuarioAlteracao_SolCx_W = Nothing
	_Reembolso_SolCx_W = Nothing
		' Runs after the cache is cleared, so the next read of any column property creates and
		' registers a new condition.
		_entity.Query.FlushWhereParameters()

       End Sub
   
   ''' <summary>
   ''' Each read of a property here creates a new WhereParameter and adds it to the query. Reading
   ''' the same property twice therefore adds two conditions. The WhereClause properties read it
   ''' once and cache the result.
   ''' </summary>
   <ComVisible(False)> Public Class TearOffWhereParameter

       Public Sub New(ByVal clause As WhereClause)
           Me._clause = clause
       End Sub

	Public ReadOnly Property Num_SolCx() As WhereParameter
		Get
               ' Every condition here uses Operand.Equal, and a new parameter from Parameters is
               ' paired with the column name.
               Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_SolCx, Parameters.Num_SolCx, WhereParameter.Operand.Equal)
               ' The condition is registered under QuerySource, which ties it to this entity's
               ' table name in the query.
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Empresa_SolCx() As WhereParameter
		Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_SolCx, Parameters.Empresa_SolCx, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Obra_SolCx() As WhereParameter
		Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_SolCx, Parameters.Obra_SolCx, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CodPes_SolCx() As WhereParameter
		Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_SolCx, Parameters.CodPes_SolCx, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CodIns_SolCx() As WhereParameter
		Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIns_SolCx, Parameters.CodIns_SolCx, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Valor_SolCx() As WhereParameter
		Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_SolCx, Parameters.Valor_SolCx, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DtVencimento_SolCx() As WhereParameter
		Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.DtVencimento_SolCx, Parameters.DtVencimento_SolCx, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Observacao_SolCx() As WhereParameter
		Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.Observacao_SolCx, Parameters.Observacao_SolCx, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Anexos_SolCx() As WhereParameter
		Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_SolCx, Parameters.Anexos_SolCx, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DtAlteracao_SolCx() As WhereParameter
		Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAlteracao_SolCx, Parameters.DtAlteracao_SolCx, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsuarioAlteracao_SolCx() As WhereParameter
		Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.UsuarioAlteracao_SolCx, Parameters.UsuarioAlteracao_SolCx, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Reembolso_SolCx() As WhereParameter
		Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.Reembolso_SolCx, Parameters.Reembolso_SolCx, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

       Private _clause As WhereClause
   End Class

   End Class
#End Region	

#Region "AggregateClause"
	''' <summary>
	''' Mirrors WhereClause for aggregates. Each column property registers one AggregateParameter
	''' through TearOff on first read and caches it until AggregateClauseReset.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause

       ''' <summary>
       ''' Keeps the entity so the tear-off can reach its Query when it registers an aggregate.
       ''' </summary>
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
	''' The _W suffix is reused from the where clause, but these fields cache AggregateParameter
	''' objects.
	''' </summary>
	Private _Num_SolCx_W As AggregateParameter = Nothing
	Public ReadOnly Property Num_SolCx() As AggregateParameter 
		Get
			If _Num_SolCx_W Is Nothing Then
				_Num_SolCx_W = TearOff.Num_SolCx
			End If
               Return _Num_SolCx_W
		End Get
	End Property
	Private _Empresa_SolCx_W As AggregateParameter = Nothing
	Public ReadOnly Property Empresa_SolCx() As AggregateParameter 
		Get
			If _Empresa_SolCx_W Is Nothing Then
				_Empresa_SolCx_W = TearOff.Empresa_SolCx
			End If
               Return _Empresa_SolCx_W
		End Get
	End Property
	Private _Obra_SolCx_W As AggregateParameter = Nothing
	Public ReadOnly Property Obra_SolCx() As AggregateParameter 
		Get
			If _Obra_SolCx_W Is Nothing Then
				_Obra_SolCx_W = TearOff.Obra_SolCx
			End If
               Return _Obra_SolCx_W
		End Get
	End Property
	Private _CodPes_SolCx_W As AggregateParameter = Nothing
	Public ReadOnly Property CodPes_SolCx() As AggregateParameter 
		Get
			If _CodPes_SolCx_W Is Nothing Then
				_CodPes_SolCx_W = TearOff.CodPes_SolCx
			End If
               Return _CodPes_SolCx_W
		End Get
	End Property
	Private _CodIns_SolCx_W As AggregateParameter = Nothing
	Public ReadOnly Property CodIns_SolCx() As AggregateParameter 
		Get
			If _CodIns_SolCx_W Is Nothing Then
				_CodIns_SolCx_W = TearOff.CodIns_SolCx
			End If
               Return _CodIns_SolCx_W
		End Get
	End Property
	Private _Valor_SolCx_W As AggregateParameter = Nothing
	Public ReadOnly Property Valor_SolCx() As AggregateParameter 
		Get
			If _Valor_SolCx_W Is Nothing Then
				_Valor_SolCx_W = TearOff.Valor_SolCx
			End If
               Return _Valor_SolCx_W
		End Get
	End Property
	Private _DtVencimento_SolCx_W As AggregateParameter = Nothing
	Public ReadOnly Property DtVencimento_SolCx() As AggregateParameter 
		Get
			If _DtVencimento_SolCx_W Is Nothing Then
				_DtVencimento_SolCx_W = TearOff.DtVencimento_SolCx
			End If
               Return _DtVencimento_SolCx_W
		End Get
	End Property
	Private _Observacao_SolCx_W As AggregateParameter = Nothing
	Public ReadOnly Property Observacao_SolCx() As AggregateParameter 
		Get
			If _Observacao_SolCx_W Is Nothing Then
				_Observacao_SolCx_W = TearOff.Observacao_SolCx
			End If
               Return _Observacao_SolCx_W
		End Get
	End Property
	Private _Anexos_SolCx_W As AggregateParameter = Nothing
	Public ReadOnly Property Anexos_SolCx() As AggregateParameter 
		Get
			If _Anexos_SolCx_W Is Nothing Then
				_Anexos_SolCx_W = TearOff.Anexos_SolCx
			End If
               Return _Anexos_SolCx_W
		End Get
	End Property
	Private _DtAlteracao_SolCx_W As AggregateParameter = Nothing
	Public ReadOnly Property DtAlteracao_SolCx() As AggregateParameter 
		Get
			If _DtAlteracao_SolCx_W Is Nothing Then
				_DtAlteracao_SolCx_W = TearOff.DtAlteracao_SolCx
			End If
               Return _DtAlteracao_SolCx_W
		End Get
	End Property
	Private _UsuarioAlteracao_SolCx_W As AggregateParameter = Nothing
	Public ReadOnly Property UsuarioAlteracao_SolCx() As AggregateParameter 
		Get
			If _UsuarioAlteracao_SolCx_W Is Nothing Then
				_UsuarioAlteracao_SolCx_W = TearOff.UsuarioAlteracao_SolCx
			End If
               Return _UsuarioAlteracao_SolCx_W
		End Get
	End Property
	Private _Reembolso_SolCx_W As AggregateParameter = Nothing
	Public ReadOnly Property Reembolso_SolCx() As AggregateParameter 
		Get
			If _Reembolso_SolCx_W Is Nothing Then
				_Reembolso_SolCx_W = TearOff.Reembolso_SolCx
			End If
               Return _Reembolso_SolCx_W
		End Get
	End Property

       Private _entity As BusinessEntity        
       Private _tearOff As TearOffAggregateParameter

       ''' <summary>
       ''' Clears the per-column cache and the query's aggregates together, so the next read
       ''' registers a new aggregate.
       ''' </summary>
       Public Sub AggregateClauseReset()

	_Num_SolCx_W = Nothing
	_Empresa_SolCx_W = Nothing
	_Obra_SolCx_W = Nothing
	_CodPes_SolCx_W = Nothing
	_CodIns_SolCx_W = Nothing
	_Valor_SolCx_W = Nothing
	_DtVencimento_SolCx_W = Nothing
	_Observacao_SolCx_W = Nothing
	_Anexos_SolCx_W = Nothing
	_DtAlteracao_SolCx_W = Nothing
	_UsuarioAlteracao_SolCx_W = Nothing
	_Reembolso_SolCx_W = Nothing
		' The query's aggregates are flushed after the cached fields are cleared, so no cached
		' field points at a removed aggregate.
		_entity.Query.FlushAggregateParameters()

       End Sub
   
   ''' <summary>
   ''' Each read adds a new aggregate to the query, just as the TearOffWhereParameter properties
   ''' add a condition. The AggregateClause properties cache one per column.
   ''' </summary>
   <ComVisible(False)> Public Class TearOffAggregateParameter

       Public Sub New(ByVal clause As AggregateClause)
           Me._clause = clause
       End Sub

	Public ReadOnly Property Num_SolCx() As AggregateParameter
		Get
               ' Unlike the where version, no operand and no table name are passed. The aggregate
               ' carries only the column name and a new parameter.
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_SolCx, Parameters.Num_SolCx)
               Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Empresa_SolCx() As AggregateParameter
		Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_SolCx, Parameters.Empresa_SolCx)
               Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Obra_SolCx() As AggregateParameter
		Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_SolCx, Parameters.Obra_SolCx)
               Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CodPes_SolCx() As AggregateParameter
		Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_SolCx, Parameters.CodPes_SolCx)
               Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CodIns_SolCx() As AggregateParameter
		Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_SolCx, Parameters.CodIns_SolCx)
               Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Valor_SolCx() As AggregateParameter
		Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_SolCx, Parameters.Valor_SolCx)
               Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DtVencimento_SolCx() As AggregateParameter
		Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtVencimento_SolCx, Parameters.DtVencimento_SolCx)
               Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Observacao_SolCx() As AggregateParameter
		Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Observacao_SolCx, Parameters.Observacao_SolCx)
               Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Anexos_SolCx() As AggregateParameter
		Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_SolCx, Parameters.Anexos_SolCx)
               Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DtAlteracao_SolCx() As AggregateParameter
		Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAlteracao_SolCx, Parameters.DtAlteracao_SolCx)
               Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsuarioAlteracao_SolCx() As AggregateParameter
		Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsuarioAlteracao_SolCx, Parameters.UsuarioAlteracao_SolCx)
               Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Reembolso_SolCx() As AggregateParameter
		Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Reembolso_SolCx, Parameters.Reembolso_SolCx)
               Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

       Private _clause As AggregateClause
   End Class

   End Class
#End Region	

#Region "JoinClause"

	''' <summary>
	''' Wraps one JoinParameter from the query. Result columns and conditions added here go straight
	''' into that parameter, so clearing them affects every holder of the same alias.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause

       ''' <summary>
       ''' Stores the JoinParameter it is given. Conditions and result columns added here go into
       ''' that same object.
       ''' </summary>
       Public Sub New(ByVal JParameter As JoinParameter)
           Me._joinparameter = JParameter        
       End Sub

       Public ReadOnly Property TearOff As TearOffJoinParameter
           Get
               If _tearOff Is Nothing Then
                   ' The tear-off receives the JoinParameter directly, not this JoinClause. It
                   ' reads and writes JoinConditions without going through the _J cache.
                   _tearOff = New TearOffJoinParameter(Me._joinparameter)
               End If

               Return _tearOff
           End Get
       End Property

       ''' <summary>
       ''' The column name is passed on as given, with no brackets or alias added here.
       ''' </summary>
       Public Sub AddResultColumn(ByVal ColumnName As String)
           Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
       End Sub
       
       Public Sub ClearResultColumn()
           Me._joinparameter.ClearResultColumnFromJoinedTable()                 
       End Sub
       
       Protected Sub ClearJoinConditions()
           ' The dictionary and the _J fields are cleared together. If only one were cleared,
           ' cached handles and the join's actual conditions would disagree. This is protected, so
           ' only derived classes can call it.
           Me._joinparameter.JoinConditions.Clear()
           Me._Num_SolCx_J = Nothing
           Me._Empresa_SolCx_J = Nothing
           Me._Obra_SolCx_J = Nothing
           Me._CodPes_SolCx_J = Nothing
           Me._CodIns_SolCx_J = Nothing
           Me._Valor_SolCx_J = Nothing
           Me._DtVencimento_SolCx_J = Nothing
           Me._Observacao_SolCx_J = Nothing
           Me._Anexos_SolCx_J = Nothing
           Me._DtAlteracao_SolCx_J = Nothing
           Me._UsuarioAlteracao_SolCx_J = Nothing
           Me._Reembolso_SolCx_J = Nothing
       End Sub

       Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition
       	
       	Dim jc As JoinCondition
           Dim cond As String
           ' Without a source clause the key is the bare column name, the same key the TearOff
           ' properties use, so this call can return a condition created there.
           If FromJoinClause Is Nothing Then
               cond = ColumnParameter.Name.Replace("@", "" )
           Else
               ' With a source clause whose alias is P and the parameter @CodPes_SolCx, the key
               ' becomes "[P].[CodPes_SolCx]".
               cond =  "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "" ) + "]" ' fromtable.column
           End If
           
           ' A second call with the same key returns the existing condition, so the Operand
           ' passed the second time has no effect.
           If Me._joinparameter.JoinConditions.ContainsKey(cond) Then
           	jc = Me._joinparameter.JoinConditions(cond)
           Else	
           	' The condition text is empty and the last two arguments are Nothing. The tear-off
           	' properties pass the table name in that last position instead.
           	jc = New JoinCondition(cond, ColumnParameter, "", Operand, False, Nothing, Nothing)
           	Me._joinparameter.AddJoinCondition(jc)
           End If	

           Return jc
       End Function
       
	Private _Num_SolCx_J As JoinCondition = Nothing
	''' <summary>
	''' The _J cache lives only as long as this JoinClause instance, so another JoinClause for the
	''' same alias keeps its own cache over the same conditions.
	''' </summary>
	Public ReadOnly Property Num_SolCx() As JoinCondition
		Get
			If _Num_SolCx_J Is Nothing Then
				_Num_SolCx_J = TearOff.Num_SolCx
			End If
			Return _Num_SolCx_J				
		End Get
	End Property
	Private _Empresa_SolCx_J As JoinCondition = Nothing
	Public ReadOnly Property Empresa_SolCx() As JoinCondition
		Get
			If _Empresa_SolCx_J Is Nothing Then
				_Empresa_SolCx_J = TearOff.Empresa_SolCx
			End If
			Return _Empresa_SolCx_J				
		End Get
	End Property
	Private _Obra_SolCx_J As JoinCondition = Nothing
	Public ReadOnly Property Obra_SolCx() As JoinCondition
		Get
			If _Obra_SolCx_J Is Nothing Then
				_Obra_SolCx_J = TearOff.Obra_SolCx
			End If
			Return _Obra_SolCx_J				
		End Get
	End Property
	Private _CodPes_SolCx_J As JoinCondition = Nothing
	Public ReadOnly Property CodPes_SolCx() As JoinCondition
		Get
			If _CodPes_SolCx_J Is Nothing Then
				_CodPes_SolCx_J = TearOff.CodPes_SolCx
			End If
			Return _CodPes_SolCx_J				
		End Get
	End Property
	Private _CodIns_SolCx_J As JoinCondition = Nothing
	Public ReadOnly Property CodIns_SolCx() As JoinCondition
		Get
			If _CodIns_SolCx_J Is Nothing Then
				_CodIns_SolCx_J = TearOff.CodIns_SolCx
			End If
			Return _CodIns_SolCx_J				
		End Get
	End Property
	Private _Valor_SolCx_J As JoinCondition = Nothing
	Public ReadOnly Property Valor_SolCx() As JoinCondition
		Get
			If _Valor_SolCx_J Is Nothing Then
				_Valor_SolCx_J = TearOff.Valor_SolCx
			End If
			Return _Valor_SolCx_J				
		End Get
	End Property
	Private _DtVencimento_SolCx_J As JoinCondition = Nothing
	Public ReadOnly Property DtVencimento_SolCx() As JoinCondition
		Get
			If _DtVencimento_SolCx_J Is Nothing Then
				_DtVencimento_SolCx_J = TearOff.DtVencimento_SolCx
			End If
			Return _DtVencimento_SolCx_J				
		End Get
	End Property
	Private _Observacao_SolCx_J As JoinCondition = Nothing
	Public ReadOnly Property Observacao_SolCx() As JoinCondition
		Get
			If _Observacao_SolCx_J Is Nothing Then
				_Observacao_SolCx_J = TearOff.Observacao_SolCx
			End If
			Return _Observacao_SolCx_J				
		End Get
	End Property
	Private _Anexos_SolCx_J As JoinCondition = Nothing
	Public ReadOnly Property Anexos_SolCx() As JoinCondition
		Get
			If _Anexos_SolCx_J Is Nothing Then
				_Anexos_SolCx_J = TearOff.Anexos_SolCx
			End If
			Return _Anexos_SolCx_J				
		End Get
	End Property
	Private _DtAlteracao_SolCx_J As JoinCondition = Nothing
	Public ReadOnly Property DtAlteracao_SolCx() As JoinCondition
		Get
			If _DtAlteracao_SolCx_J Is Nothing Then
				_DtAlteracao_SolCx_J = TearOff.DtAlteracao_SolCx
			End If
			Return _DtAlteracao_SolCx_J				
		End Get
	End Property
	Private _UsuarioAlteracao_SolCx_J As JoinCondition = Nothing
	Public ReadOnly Property UsuarioAlteracao_SolCx() As JoinCondition
		Get
			If _UsuarioAlteracao_SolCx_J Is Nothing Then
				_UsuarioAlteracao_SolCx_J = TearOff.UsuarioAlteracao_SolCx
			End If
			Return _UsuarioAlteracao_SolCx_J				
		End Get
	End Property
	Private _Reembolso_SolCx_J As JoinCondition = Nothing
	Public ReadOnly Property Reembolso_SolCx() As JoinCondition
		Get
			If _Reembolso_SolCx_J Is Nothing Then
				_Reembolso_SolCx_J = TearOff.Reembolso_SolCx
			End If
			Return _Reembolso_SolCx_J				
		End Get
	End Property

       Private _joinparameter As JoinParameter        
       Private _tearOff As TearOffJoinParameter	

	<ComVisible(False)> Public Class TearOffJoinParameter

		''' <summary>
		''' Works on the JoinParameter itself. Each property first looks up the column key and adds
		''' a condition only when none exists, whereas the where and aggregate tear-offs add on
		''' every read.
		''' </summary>
		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub
       
		''' <summary>
		''' Join conditions are keyed by the bare column name. Repeated reads, or a prior
		''' AddJoinCondition without FromJoinClause on the same column, share one condition
		''' instead of adding another.
		''' </summary>
		Public ReadOnly Property Num_SolCx() As JoinCondition
				Get
				    Dim where As JoinCondition
           			If _clause.JoinConditions.ContainsKey( ColumnNames.Num_SolCx ) Then
           				where = _clause.JoinConditions( ColumnNames.Num_SolCx )
           			Else	
           				' The table name "SolicitacaoCaixaObra" is passed as a literal rather than
           				' from QuerySource, so a change to QuerySource does not reach join
           				' conditions.
           				where = New JoinCondition(ColumnNames.Num_SolCx, Parameters.Num_SolCx, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoCaixaObra")
           				' Stored under the bare column name, which is the key the ContainsKey
           				' check above looks for on the next read.
           				_clause.AddJoinCondition( where)
           			End If
						
					Return where
				End Get
		End Property

		Public ReadOnly Property Empresa_SolCx() As JoinCondition
				Get
				    Dim where As JoinCondition
           			If _clause.JoinConditions.ContainsKey( ColumnNames.Empresa_SolCx ) Then
           				where = _clause.JoinConditions( ColumnNames.Empresa_SolCx )
           			Else	
           				where = New JoinCondition(ColumnNames.Empresa_SolCx, Parameters.Empresa_SolCx, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoCaixaObra")
           				_clause.AddJoinCondition( where)
           			End If
						
					Return where
				End Get
		End Property

		Public ReadOnly Property Obra_SolCx() As JoinCondition
				Get
				    Dim where As JoinCondition
           			If _clause.JoinConditions.ContainsKey( ColumnNames.Obra_SolCx ) Then
           				where = _clause.JoinConditions( ColumnNames.Obra_SolCx )
           			Else	
           				where = New JoinCondition(ColumnNames.Obra_SolCx, Parameters.Obra_SolCx, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoCaixaObra")
           				_clause.AddJoinCondition( where)
           			End If
						
					Return where
				End Get
		End Property

		Public ReadOnly Property CodPes_SolCx() As JoinCondition
				Get
				    Dim where As JoinCondition
           			If _clause.JoinConditions.ContainsKey( ColumnNames.CodPes_SolCx ) Then
           				where = _clause.JoinConditions( ColumnNames.CodPes_SolCx )
           			Else	
           				where = New JoinCondition(ColumnNames.CodPes_SolCx, Parameters.CodPes_SolCx, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoCaixaObra")
           				_clause.AddJoinCondition( where)
           			End If
						
					Return where
				End Get
		End Property

		Public ReadOnly Property CodIns_SolCx() As JoinCondition
				Get
				    Dim where As JoinCondition
           			If _clause.JoinConditions.ContainsKey( ColumnNames.CodIns_SolCx ) Then
           				where = _clause.JoinConditions( ColumnNames.CodIns_SolCx )
           			Else	
           				where = New JoinCondition(ColumnNames.CodIns_SolCx, Parameters.CodIns_SolCx, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoCaixaObra")
           				_clause.AddJoinCondition( where)
           			End If
						
					Return where
				End Get
		End Property

		Public ReadOnly Property Valor_SolCx() As JoinCondition
				Get
				    Dim where As JoinCondition
           			If _clause.JoinConditions.ContainsKey( ColumnNames.Valor_SolCx ) Then
           				where = _clause.JoinConditions( ColumnNames.Valor_SolCx )
           			Else	
           				where = New JoinCondition(ColumnNames.Valor_SolCx, Parameters.Valor_SolCx, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoCaixaObra")
           				_clause.AddJoinCondition( where)
           			End If
						
					Return where
				End Get
		End Property

		Public ReadOnly Property DtVencimento_SolCx() As JoinCondition
				Get
				    Dim where As JoinCondition
           			If _clause.JoinConditions.ContainsKey( ColumnNames.DtVencimento_SolCx ) Then
           				where = _clause.JoinConditions( ColumnNames.DtVencimento_SolCx )
           			Else	
           				where = New JoinCondition(ColumnNames.DtVencimento_SolCx, Parameters.DtVencimento_SolCx, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoCaixaObra")
           				_clause.AddJoinCondition( where)
           			End If
						
					Return where
				End Get
		End Property

		Public ReadOnly Property Observacao_SolCx() As JoinCondition
				Get
				    Dim where As JoinCondition
           			If _clause.JoinConditions.ContainsKey( ColumnNames.Observacao_SolCx ) Then
           				where = _clause.JoinConditions( ColumnNames.Observacao_SolCx )
           			Else	
           				where = New JoinCondition(ColumnNames.Observacao_SolCx, Parameters.Observacao_SolCx, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoCaixaObra")
           				_clause.AddJoinCondition( where)
           			End If
						
					Return where
				End Get
		End Property

		Public ReadOnly Property Anexos_SolCx() As JoinCondition
				Get
				    Dim where As JoinCondition
           			If _clause.JoinConditions.ContainsKey( ColumnNames.Anexos_SolCx ) Then
           				where = _clause.JoinConditions( ColumnNames.Anexos_SolCx )
           			Else	
           				where = New JoinCondition(ColumnNames.Anexos_SolCx, Parameters.Anexos_SolCx, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoCaixaObra")
           				_clause.AddJoinCondition( where)
           			End If
						
					Return where
				End Get
		End Property

		Public ReadOnly Property DtAlteracao_SolCx() As JoinCondition
				Get
				    Dim where As JoinCondition
           			If _clause.JoinConditions.ContainsKey( ColumnNames.DtAlteracao_SolCx ) Then
           				where = _clause.JoinConditions( ColumnNames.DtAlteracao_SolCx )
           			Else	
           				where = New JoinCondition(ColumnNames.DtAlteracao_SolCx, Parameters.DtAlteracao_SolCx, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoCaixaObra")
           				_clause.AddJoinCondition( where)
           			End If
						
					Return where
				End Get
		End Property

		Public ReadOnly Property UsuarioAlteracao_SolCx() As JoinCondition
				Get
				    Dim where As JoinCondition
           			If _clause.JoinConditions.ContainsKey( ColumnNames.UsuarioAlteracao_SolCx ) Then
           				where = _clause.JoinConditions( ColumnNames.UsuarioAlteracao_SolCx )
           			Else	
           				where = New JoinCondition(ColumnNames.UsuarioAlteracao_SolCx, Parameters.UsuarioAlteracao_SolCx, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoCaixaObra")
           				_clause.AddJoinCondition( where)
           			End If
						
					Return where
				End Get
		End Property

		Public ReadOnly Property Reembolso_SolCx() As JoinCondition
				Get
				    Dim where As JoinCondition
           			If _clause.JoinConditions.ContainsKey( ColumnNames.Reembolso_SolCx ) Then
           				where = _clause.JoinConditions( ColumnNames.Reembolso_SolCx )
           			Else	
           				where = New JoinCondition(ColumnNames.Reembolso_SolCx, Parameters.Reembolso_SolCx, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitacaoCaixaObra")
           				_clause.AddJoinCondition( where)
           			End If
						
					Return where
				End Get
		End Property

		''' <summary>
		''' Unlike the where and aggregate tear-offs, this _clause holds the JoinParameter rather
		''' than a parent clause object.
		''' </summary>
		Private _clause As JoinParameter
	End Class

   End Class

       ''' <summary>
       ''' Typed indexer over ListJoinsParameter that looks joins up by their alias through the base
       ''' list.
       ''' </summary>
       <ComVisible(False)> Public Class JoinsProxy
           Inherits ListJoinsParameter 
           ''' <summary>
           ''' Each read wraps the stored parameter in a new JoinClause, so the _J fields cached by
           ''' one read are not seen by the next. An unknown alias returns Nothing.
           ''' </summary>
           Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String ) As JoinClause
               Get
                   ' Contains is checked first, so an unknown alias returns Nothing instead of
                   ' reaching the base indexer.
                   If MyBase.Contains(JoinedAlias) Then
                       Return New JoinClause(MyBase.Item(JoinedAlias))
                   End If

                   Return Nothing

               End Get
           End Property

       End Class

#End Region
       
   End Class
