' Maps the RegistrosArquivos table onto a recordset-backed entity. Typed and string-form
' properties read and write the current row, and RegistrosArquivosInfo objects carry row values
' into and out of it. Rows are loaded through LoadAll or LoadByPrimaryKey. Insert, Alter and
' AddNew run ValidaDados before acting, while both Delete overloads run ValidaDELETE. The
' overridden GetInsertCommand, GetUpdateCommand and GetDeleteCommand hand the base class commands
' whose positional ? placeholders depend on the parameter order fixed in CreateParameters. Where,
' Aggregate and Joins lazily create builders that register their conditions on this entity's
' shared Query.
Option Strict On
Option Explicit On


Imports System
Imports System.Data
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Microsoft.VisualBasic


''' <summary>
''' Encapsulates the 'RegistrosArquivos' table
''' </summary>
''' 
Public MustInherit Class _RegistrosArquivos
Inherits Talledex.UAU.DAL.SqlClientEntity

''' <summary>
''' Holds one UAUADODB.Field slot per column. Each typed property passes its slot to GetField
''' together with the column name, so MyFields and ColumnNames must keep the same set of columns.
''' </summary>
Private fields As MyFields = New MyFields()

Public Sub New() 
' Every statement built in this class takes its table name from QuerySource, so this assignment
' must run before any load or command is built.
QuerySource = "RegistrosArquivos"
End Sub

Public Overrides Sub AddNew()
MyBase.AddNew()
End Sub
	
Public Function LoadAll() As Boolean

' Unlike the other statements here, the table name is not wrapped in brackets.
Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
			
End Function


''' <summary>
''' The key value travels as a parameter and not as literal SQL. The parameter declaration text from
''' CriaDeclaracaoParametros comes first, then the SELECT, then the key condition from
''' GetWherePrimaryKey.
''' </summary>
Public Overridable Function LoadByPrimaryKey(ByVal ID_rap As Int64) As Boolean

Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
Dim wherePrimaryKey As String = ""

parameters.Add(_RegistrosArquivos.Parameters.ID_rap, ID_rap)

Dim sqlCommand As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		
' At this point wherePrimaryKey is still empty, so the text ends with " WHERE ". The key condition
' is only appended in the LoadFromSql call below, after GetWherePrimaryKey has filled it.
sqlCommand = sqlCommand & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

wherePrimaryKey = MyBase.GetWherePrimaryKey()
Return MyBase.LoadFromSql(sqlCommand + wherePrimaryKey, parameters)

End Function


''' <summary>
''' The Static local belongs to each instance, so every entity creates its
''' RegistrosArquivosColumnNames object at most once and then returns that same object on later
''' calls.
''' </summary>
Public Function ColumnNamesCOM() As RegistrosArquivosColumnNames
Static _columnNamesCOM As RegistrosArquivosColumnNames
If _columnNamesCOM Is Nothing Then
_columnNamesCOM = New RegistrosArquivosColumnNames()
End If
Return _columnNamesCOM
End Function

''' <summary>
''' The typed properties read and write the current row of the loaded recordset. Each one pairs its
''' cached MyFields slot with its ColumnNames constant and uses the base Get/Set helper that matches
''' the column type: Long for the two BigInt columns, Integer, String and Byte for the others.
''' </summary>
Public Overridable Property ID_rap() As Int64
Get
Return MyBase.GetLong(Me.GetField(fields.ID_rap, ColumnNames.ID_rap))
End Get
Set
MyBase.SetLong(Me.GetField(fields.ID_rap, ColumnNames.ID_rap), value)
End Set
End Property

Public Overridable Property IDarp_rap() As Int64
Get
Return MyBase.GetLong(Me.GetField(fields.IDarp_rap, ColumnNames.IDarp_rap))
End Get
Set
MyBase.SetLong(Me.GetField(fields.IDarp_rap, ColumnNames.IDarp_rap), value)
End Set
End Property

Public Overridable Property NumeroLinha_rap() As Integer
Get
Return MyBase.GetInteger(Me.GetField(fields.NumeroLinha_rap, ColumnNames.NumeroLinha_rap))
End Get
Set
MyBase.SetInteger(Me.GetField(fields.NumeroLinha_rap, ColumnNames.NumeroLinha_rap), value)
End Set
End Property

Public Overridable Property TipoRegistro_rap() As String
Get
Return MyBase.GetString(Me.GetField(fields.TipoRegistro_rap, ColumnNames.TipoRegistro_rap))
End Get
Set
MyBase.SetString(Me.GetField(fields.TipoRegistro_rap, ColumnNames.TipoRegistro_rap), value)
End Set
End Property

Public Overridable Property RegistroCompleto_rap() As String
Get
Return MyBase.GetString(Me.GetField(fields.RegistroCompleto_rap, ColumnNames.RegistroCompleto_rap))
End Get
Set
MyBase.SetString(Me.GetField(fields.RegistroCompleto_rap, ColumnNames.RegistroCompleto_rap), value)
End Set
End Property

Public Overridable Property StatusProcessamento_rap() As Byte
Get
Return MyBase.GetByte(Me.GetField(fields.StatusProcessamento_rap, ColumnNames.StatusProcessamento_rap))
End Get
Set
MyBase.SetByte(Me.GetField(fields.StatusProcessamento_rap, ColumnNames.StatusProcessamento_rap), value)
End Set
End Property

Public Overridable Property Observacao_rap() As String
Get
Return MyBase.GetString(Me.GetField(fields.Observacao_rap, ColumnNames.Observacao_rap))
End Get
Set
MyBase.SetString(Me.GetField(fields.Observacao_rap, ColumnNames.Observacao_rap), value)
End Set
End Property

''' <summary>
''' The s_ properties expose each column as text. A null column reads as String.Empty. Assigning
''' String.Empty sets the column to null instead of storing an empty string.
''' </summary>
Public Overridable Property s_ID_rap() As String
Get
If Me.IsColumnNull(ColumnNames.ID_rap) Then
	Return String.Empty
Else
	Return MyBase.GetLongAsString(Me.GetField(fields.ID_rap, ColumnNames.ID_rap))
            End If
End Get
Set
If (String.Empty = value) Then
	Me.SetColumnNull(ColumnNames.ID_rap)
Else
	' Any non-empty text is converted by SetLongAsString and then stored through the typed ID_rap
	' setter. For example, "42" becomes 42 and reaches the row through SetLong.
	Me.ID_rap = MyBase.SetLongAsString(value)
End If
End Set
End Property

Public Overridable Property s_IDarp_rap() As String
Get
If Me.IsColumnNull(ColumnNames.IDarp_rap) Then
	Return String.Empty
Else
	Return MyBase.GetLongAsString(Me.GetField(fields.IDarp_rap, ColumnNames.IDarp_rap))
            End If
End Get
Set
If (String.Empty = value) Then
	Me.SetColumnNull(ColumnNames.IDarp_rap)
Else
	Me.IDarp_rap = MyBase.SetLongAsString(value)
End If
End Set
End Property

Public Overridable Property s_NumeroLinha_rap() As String
Get
If Me.IsColumnNull(ColumnNames.NumeroLinha_rap) Then
	Return String.Empty
Else
	Return MyBase.GetIntegerAsString(Me.GetField(fields.NumeroLinha_rap, ColumnNames.NumeroLinha_rap))
            End If
End Get
Set
If (String.Empty = value) Then
	Me.SetColumnNull(ColumnNames.NumeroLinha_rap)
Else
	' "7" is converted to the Integer 7 and goes through NumeroLinha_rap. An empty string never
	' reaches the converter, because the branch above turns it into a null column.
	Me.NumeroLinha_rap = MyBase.SetIntegerAsString(value)
End If
End Set
End Property

Public Overridable Property s_TipoRegistro_rap() As String
Get
If Me.IsColumnNull(ColumnNames.TipoRegistro_rap) Then
	Return String.Empty
Else
	Return MyBase.GetStringAsString(Me.GetField(fields.TipoRegistro_rap, ColumnNames.TipoRegistro_rap))
            End If
End Get
Set
' For the text columns, this means a real empty string can never be stored through the s_ form.
' Only the typed property can write "".
If (String.Empty = value) Then
	Me.SetColumnNull(ColumnNames.TipoRegistro_rap)
Else
	Me.TipoRegistro_rap = MyBase.SetStringAsString(value)
End If
End Set
End Property

Public Overridable Property s_RegistroCompleto_rap() As String
Get
If Me.IsColumnNull(ColumnNames.RegistroCompleto_rap) Then
	Return String.Empty
Else
	Return MyBase.GetStringAsString(Me.GetField(fields.RegistroCompleto_rap, ColumnNames.RegistroCompleto_rap))
            End If
End Get
Set
If (String.Empty = value) Then
	Me.SetColumnNull(ColumnNames.RegistroCompleto_rap)
Else
	Me.RegistroCompleto_rap = MyBase.SetStringAsString(value)
End If
End Set
End Property

Public Overridable Property s_StatusProcessamento_rap() As String
Get
If Me.IsColumnNull(ColumnNames.StatusProcessamento_rap) Then
	Return String.Empty
Else
	Return MyBase.GetByteAsString(Me.GetField(fields.StatusProcessamento_rap, ColumnNames.StatusProcessamento_rap))
            End If
End Get
Set
If (String.Empty = value) Then
	Me.SetColumnNull(ColumnNames.StatusProcessamento_rap)
Else
	' The text is converted to a Byte by SetByteAsString before it is stored.
	' StatusProcessamento_rap maps to a TinyInt column.
	Me.StatusProcessamento_rap = MyBase.SetByteAsString(value)
End If
End Set
End Property

Public Overridable Property s_Observacao_rap() As String
Get
If Me.IsColumnNull(ColumnNames.Observacao_rap) Then
	Return String.Empty
Else
	Return MyBase.GetStringAsString(Me.GetField(fields.Observacao_rap, ColumnNames.Observacao_rap))
            End If
End Get
Set
If (String.Empty = value) Then
	Me.SetColumnNull(ColumnNames.Observacao_rap)
Else
	Me.Observacao_rap = MyBase.SetStringAsString(value)
End If
End Set
End Property


''' <summary>
''' Created on first access and bound to this entity. Every condition picked through it is added to
''' this entity's Query, so it persists across calls until WhereClause.WhereClauseReset clears it.
''' </summary>
Public ReadOnly Property Where() As WhereClause
Get
      If _whereClause Is Nothing Then
       _whereClause = new WhereClause(Me)
      End If
     	Return _whereClause
     End Get
End Property


''' <summary>
''' Same lazy pattern as Where. Aggregate parameters accumulate on this entity's Query until
''' AggregateClauseReset flushes them.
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
''' Builds a positional INSERT followed by a SELECT that writes SCOPE_IDENTITY() into the last ?
''' placeholder. ID_rap is left out of the column list because the database generates it.
''' </summary>
Protected Overrides Function GetInsertCommand() As UAUADODB.Command

Dim sql As UAUADODB.Command = New UAUADODB.CommandClass()
Dim strFields As New Text.StringBuilder()
Dim strValues As New Text.StringBuilder()
sql.CommandType = UAUADODB.CommandTypeEnum.adCmdText
' CreateParameters appends ID_rap last. The six VALUES placeholders therefore bind to the first
' six parameters in order, and the trailing ? binds to ID_rap.
CreateParameters(sql)
For Each p As UAUADODB.Parameter In sql.Parameters
if p.Name <> _RegistrosArquivos.Parameters.ID_rap.Name then
         	strFields.Append("[")
         	' "@IDarp_rap" becomes "[IDarp_rap],". After all six columns the field list ends in a
         	' comma, which the ToString(0, Length - 1) call below trims.
         	strFields.Append(p.Name.Replace("@",""))  'tirar @ para fazer insert
         	strFields.Append("],")
            	strValues.Append("?,")                    'trocar @ por ? para fazer insert
            End If
        Next

        Dim outputparameter As New UAUADODB.ParameterClass()
        ' Marking ID_rap as output lets the identity value selected after the INSERT come back
        ' through this parameter.
        sql.Parameters(_RegistrosArquivos.Parameters.ID_rap.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

' With the six value columns, the text reads INSERT INTO [RegistrosArquivos]
' ([IDarp_rap],...,[Observacao_rap]) VALUES (?,?,?,?,?,?) SELECT ? = SCOPE_IDENTITY(). The fourth
' format argument is the literal ?, which takes the output parameter's position.
sql.CommandText = String.Format( "INSERT INTO [{0}] ({1}) VALUES ({2}) " + _
" SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, _
strFields.ToString(0, strFields.Length - 1), _
strValues.ToString(0, strValues.Length - 1), _
"?"
        )

Return sql
End Function

Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
Dim  sql As UAUADODB.Command = New UAUADODB.CommandClass()
sql.CommandType = UAUADODB.CommandTypeEnum.adCmdText
' The update uses the same seven parameters, in the same order, as the insert. GetSQLUpdate
' receives that collection to build the statement text.
Me.CreateParameters(sql)

sql.CommandText = Me.GetSQLUpdate(sql.Parameters)
Return sql
 End Function

Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
Dim updateHelper As System.Text.StringBuilder = New System.Text.StringBuilder()

Dim sql As UAUADODB.Command = New UAUADODB.CommandClass()

sql.CommandType = UAUADODB.CommandTypeEnum.adCmdText

' Only the key parameter is appended, so the command has exactly one parameter for the WHERE
' condition that GetWherePrimaryKey produces.
sql.Parameters.Append(_RegistrosArquivos.Parameters.ID_rap)

' The parameter declaration text is placed in front of the DELETE, mirroring the order used in
' LoadByPrimaryKey.
sql.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(sql)

        sql.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

Return sql
End Function

''' <summary>
''' The append order here is part of the contract with GetInsertCommand: value columns first, ID_rap
''' last. Reordering these lines changes which placeholder each value binds to.
''' </summary>
Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_RegistrosArquivos.Parameters.IDarp_rap)
        
        cmd.Parameters.Append(_RegistrosArquivos.Parameters.NumeroLinha_rap)
        
        cmd.Parameters.Append(_RegistrosArquivos.Parameters.TipoRegistro_rap)
        
        cmd.Parameters.Append(_RegistrosArquivos.Parameters.RegistroCompleto_rap)
        
        cmd.Parameters.Append(_RegistrosArquivos.Parameters.StatusProcessamento_rap)
        
        cmd.Parameters.Append(_RegistrosArquivos.Parameters.Observacao_rap)

        cmd.Parameters.Append(_RegistrosArquivos.Parameters.ID_rap)

End Sub

Protected Overrides Function GetPrimaryKeyFields() As String()
        ' ID_rap is the only primary-key column and also the identity column. GetWherePrimaryKey
        ' and identity handling in the base class are driven by these two overrides.
        Return New String() {ColumnNames.ID_rap}
    End Function
    
    Protected Overrides Function GetIdentityField() As String
        Return ColumnNames.ID_rap
    End Function
    
    ''' <summary>
    ''' This positions the cursor by zero-based index. Index 0 or less lands on the first row.
    ''' Index RowCount or more moves RowCount - 1 times and ends on the last row. For example,
    ''' Index 2 rewinds and moves twice, landing on the third row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

' Index is zero-based, and the cursor always starts again from Rewind. Reaching row n therefore
' costs n MoveNext calls, whatever the previous position was.
Dim i As Integer

If Index >= Me.RowCount then

Rewind()

' Moving exactly RowCount - 1 times from the first row leaves the cursor on the
' last row.
For i = 0 To Me.RowCount - 2
	Me.MoveNext()
Next i
Return

' FIM IF
End If

If Index <= 0 then
Rewind()				
Return
' FIM IF
End If

Rewind()

' For Index between 1 and RowCount - 1, this moves exactly Index times. For example, Index 3 with
' 10 rows ends on the fourth row.
For i = 0 To Index - 1
Me.MoveNext()
Next i

End Sub
    
    
''' <summary>
''' Backing fields for the lazily created Where, Aggregate and Joins builders. They stay Nothing
''' until first access.
''' </summary>
Private _whereClause As WhereClause = Nothing
Private _aggregateClause As AggregateClause = Nothing

Private _joins as JoinsProxy = Nothing

Public ReadOnly Property Joins() As JoinsProxy

Get
' SetJoins runs only when the proxy is created, so the Query keeps a reference to this single
' JoinsProxy for the entity's lifetime.
If _joins Is Nothing Then
	_joins = new JoinsProxy()
	Me.Query.SetJoins(_joins)
    		End If
      
Return _joins
End Get
     
End Property


''' <summary>
''' The Catch only rethrows with the bare Throw, which keeps the original stack trace. Validation
''' failures therefore surface to the caller unchanged.
''' </summary>
Private sub ValidaDados(objRegistrosArquivosInfo as  RegistrosArquivosInfo)

try 
	ValidaDadosNotNull(objRegistrosArquivosInfo)

catch ex as Exception
Throw  
end try

    End Sub
    
     Private Sub ValidaDELETE(ID_rap as Int64)

End Sub

    ''' <summary>
    ''' Only the three string columns are checked against Nothing. The numeric columns are value
    ''' types and cannot be Nothing, so they always pass.
    ''' </summary>
    Private sub ValidaDadosNotNull(objRegistrosArquivosInfo as  RegistrosArquivosInfo)
    
     	' Collects the names of the missing fields, each followed by a comma. For example, a
     	' missing type and a missing observation give "TipoRegistro_rap,Observacao_rap,".
     	Dim strCampos as String = ""
     
try 

#Region " TipoRegistro_rap - VarChar(30) " 

	if objRegistrosArquivosInfo.TipoRegistro_rap is nothing then 
	strCampos = strCampos & "TipoRegistro_rap,"
end if	

#End Region

#Region " RegistroCompleto_rap - Text(2147483647) " 

	if objRegistrosArquivosInfo.RegistroCompleto_rap is nothing then 
	strCampos = strCampos & "RegistroCompleto_rap,"
end if	

#End Region

#Region " Observacao_rap - Text(2147483647) " 

	if objRegistrosArquivosInfo.Observacao_rap is nothing then 
	strCampos = strCampos & "Observacao_rap,"
end if	

#End Region


if strCampos <> "" then
	' A single exception reports every missing field at once, rather than stopping at the first
	' one. The trailing comma is passed along as it is.
	Throw new ExceptionValoresInvalidos("",strCampos)    					
end if

catch ex as Exception
Throw  
end try

    End Sub
    
    ''' <summary>
    ''' Validates first, so an invalid Info leaves the recordset untouched. When rows are already
    ''' loaded, FindByPrimaryKey looks for the Info's key. If a row is found, that row is
    ''' overwritten in place. Otherwise, and on an empty recordset, a new row is added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objRegistrosArquivosInfo As RegistrosArquivosInfo)
        
        Try
      
            ValidaDados(objRegistrosArquivosInfo)

If Me.RowCount <> 0 Then
	FindByPrimaryKey(objRegistrosArquivosInfo)
	If Me.DefaultView.EOF Then
		MyBase.AddNew()
	End If
Else			
	MyBase.AddNew()
End If

   ' ID_rap is not copied here. A row added by this method gets its key from the database, while
   ' an existing row keeps its current key.
   Me.IDarp_rap = objRegistrosArquivosInfo.IDarp_rap
   Me.NumeroLinha_rap = objRegistrosArquivosInfo.NumeroLinha_rap
   Me.TipoRegistro_rap = objRegistrosArquivosInfo.TipoRegistro_rap
   Me.RegistroCompleto_rap = objRegistrosArquivosInfo.RegistroCompleto_rap
   Me.StatusProcessamento_rap = objRegistrosArquivosInfo.StatusProcessamento_rap
   Me.Observacao_rap = objRegistrosArquivosInfo.Observacao_rap
        
        Catch ex as Exception
            Throw
        End Try
      
    End Sub

    ''' <summary>
    ''' The Info's ID_rap is read back after the base insert and narrowed to Integer. A value above
    ''' Integer.MaxValue raises an OverflowException from this conversion.
    ''' </summary>
    Public Function Insert(ByVal objRegistrosArquivosInfo As RegistrosArquivosInfo) As Integer

        Try
      
            ValidaDados(objRegistrosArquivosInfo)
        
            MyBase.Insert(objRegistrosArquivosInfo)
            
            Return CType(objRegistrosArquivosInfo.ID_rap, Integer)
            
        Catch ex as Exception
            Throw
        End Try
      
    End Function

    ''' <summary>
    ''' Runs the same null checks as Insert, then passes the whole Info to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objRegistrosArquivosInfo As RegistrosArquivosInfo)

        Try

            ValidaDados(objRegistrosArquivosInfo)
            
            MyBase.Alter(objRegistrosArquivosInfo)
      
        Catch ex as Exception
            Throw
        End Try
        
    End Sub

    ''' <summary>
    ''' Builds an Info that carries only the key and forwards it to the Info overload. Only ID_rap
    ''' matters for deletion there, so the other fields can stay at their defaults.
    ''' </summary>
    Public Sub Delete(ByVal ID_rap As Int64)

        Try

            ValidaDELETE(ID_rap)

            Dim objRegistrosArquivosInfo As New RegistrosArquivosInfo
            
            objRegistrosArquivosInfo.ID_rap = ID_rap

            Delete(objRegistrosArquivosInfo)
            
        Catch ex as Exception
            Throw
        End Try

    End Sub

    Public Sub Delete(ByVal objRegistrosArquivosInfo As RegistrosArquivosInfo)
        
        Dim objDAO As RegistrosArquivos = New RegistrosArquivos()
        
        Try
            
            ValidaDELETE(objRegistrosArquivosInfo.ID_rap)
            
            ' The database delete runs first. The block below then removes the same row from the
            ' loaded recordset, so the in-memory data matches the table.
            MyBase.Delete(objRegistrosArquivosInfo)

If Me.RowCount <> 0 Then 
	
	' FindByPrimaryKey moves the cursor and changes the view's filter. Saving both here, and
	' restoring them after the local delete, gives the caller back the position and filter they
	' had before.
	Me.ArmazenarPosicaoEFiltro()
	
	Dim InfoData As RegistrosArquivosInfo = New RegistrosArquivosInfo()					
	InfoData.ID_rap = objRegistrosArquivosInfo.ID_rap

	Me.FindByPrimaryKey(InfoData)
	If Not Me.DefaultView.EOF Then
		' Deleting with adAffectCurrent and then calling AcceptChanges removes only the located
		' row and commits that change locally. Other pending edits in the recordset are left
		' alone.
		Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
		Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)				
	End If

	Me.RestaurarPosicaoFiltro()

End If


        Catch ex as Exception
            Throw
        End Try
        
    End Sub

Public Function GetInfoData() As RegistrosArquivosInfo
Dim InfoData As RegistrosArquivosInfo = New RegistrosArquivosInfo()			
' The Info is filled only when neither BOF nor EOF is set; ADO sets one of them when
' there is no current row. Otherwise it comes back with its default values.
If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
' Unlike AddNew, this copies ID_rap as well, so the Info can be passed straight to Alter or
' Delete.
InfoData.ID_rap = Me.ID_rap
InfoData.IDarp_rap = Me.IDarp_rap
InfoData.NumeroLinha_rap = Me.NumeroLinha_rap
InfoData.TipoRegistro_rap = Me.TipoRegistro_rap
InfoData.RegistroCompleto_rap = Me.RegistroCompleto_rap
InfoData.StatusProcessamento_rap = Me.StatusProcessamento_rap
InfoData.Observacao_rap = Me.Observacao_rap
End If
Return InfoData
End Function

#Region "Parameters"
''' <summary>
''' Each property calls CriaADODBAParameter on every access. Callers such as CreateParameters and
''' the WHERE builders therefore each get their own parameter for the column.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public class Parameters 

        Public Shared ReadOnly Property ID_rap() As UAUADODB.Parameter
            Get
                ' A size of 0 is used for the fixed-width numeric types. Only the VarChar and Text
                ' columns pass a size.
                Return UAUADODBUtil.CriaADODBAParameter("@ID_rap", SqlDbType.BigInt , 0)
            End Get
        End Property

        Public Shared ReadOnly Property IDarp_rap() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IDarp_rap", SqlDbType.BigInt , 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumeroLinha_rap() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumeroLinha_rap", SqlDbType.Int , 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoRegistro_rap() As UAUADODB.Parameter
            Get
                ' 30 matches the VarChar(30) width noted in ValidaDadosNotNull.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoRegistro_rap", SqlDbType.VarChar , 30)
            End Get
        End Property

        Public Shared ReadOnly Property RegistroCompleto_rap() As UAUADODB.Parameter
            Get
                ' The Text columns pass 2147483647 as their size, which is the Integer maximum.
                Return UAUADODBUtil.CriaADODBAParameter("@RegistroCompleto_rap", SqlDbType.Text , 2147483647)
            End Get
        End Property

        Public Shared ReadOnly Property StatusProcessamento_rap() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@StatusProcessamento_rap", SqlDbType.TinyInt , 0)
            End Get
        End Property

        Public Shared ReadOnly Property Observacao_rap() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Observacao_rap", SqlDbType.Text , 2147483647)
            End Get
        End Property


End Class	
#End Region	

#Region "ColumnNames"
''' <summary>
''' Classe que referencia todos os nomes de colunas da tabela 'RegistrosArquivos'
''' </summary>
    <ComClass()> _
    Public Class RegistrosArquivosColumnNames	

''' <summary>
''' Instance wrappers over the ColumnNames constants, exposed through ColumnNamesCOM. The constants
''' themselves are not reachable from COM because ColumnNames is marked not COM-visible.
''' </summary>
Public ReadOnly Property ID_rap() As String
            Get
                Return ColumnNames.ID_rap
            End Get
        End Property

Public ReadOnly Property IDarp_rap() As String
            Get
                Return ColumnNames.IDarp_rap
            End Get
        End Property

Public ReadOnly Property NumeroLinha_rap() As String
            Get
                Return ColumnNames.NumeroLinha_rap
            End Get
        End Property

Public ReadOnly Property TipoRegistro_rap() As String
            Get
                Return ColumnNames.TipoRegistro_rap
            End Get
        End Property

Public ReadOnly Property RegistroCompleto_rap() As String
            Get
                Return ColumnNames.RegistroCompleto_rap
            End Get
        End Property

Public ReadOnly Property StatusProcessamento_rap() As String
            Get
                Return ColumnNames.StatusProcessamento_rap
            End Get
        End Property

Public ReadOnly Property Observacao_rap() As String
            Get
                Return ColumnNames.Observacao_rap
            End Get
        End Property

End Class	

    <ComVisible(false)> _
Public Class ColumnNames

        ''' <summary>
        ''' Each value equals the parameter name without its @ prefix. GetInsertCommand relies on
        ''' this when it builds column names from parameter names.
        ''' </summary>
        Public Const ID_rap As String = "ID_rap"
        Public Const IDarp_rap As String = "IDarp_rap"
        Public Const NumeroLinha_rap As String = "NumeroLinha_rap"
        Public Const TipoRegistro_rap As String = "TipoRegistro_rap"
        Public Const RegistroCompleto_rap As String = "RegistroCompleto_rap"
        Public Const StatusProcessamento_rap As String = "StatusProcessamento_rap"
        Public Const Observacao_rap As String = "Observacao_rap"

End Class	
#End Region	

#Region "MyFields"
''' <summary>
''' Plain holders with no logic of their own. Their values are only used as arguments to GetField in
''' the typed properties.
''' </summary>
Private Class MyFields

		Dim _ID_rap As UAUADODB.Field
	Public Property ID_rap() as UAUADODB.Field 
		Get
			Return _ID_rap
		End Get
		Set(ByVal value As UAUADODB.Field)
			_ID_rap = value
		End Set
	End Property

		Dim _IDarp_rap As UAUADODB.Field
	Public Property IDarp_rap() as UAUADODB.Field 
		Get
			Return _IDarp_rap
		End Get
		Set(ByVal value As UAUADODB.Field)
			_IDarp_rap = value
		End Set
	End Property

		Dim _NumeroLinha_rap As UAUADODB.Field
	Public Property NumeroLinha_rap() as UAUADODB.Field 
		Get
			Return _NumeroLinha_rap
		End Get
		Set(ByVal value As UAUADODB.Field)
			_NumeroLinha_rap = value
		End Set
	End Property

		Dim _TipoRegistro_rap As UAUADODB.Field
	Public Property TipoRegistro_rap() as UAUADODB.Field 
		Get
			Return _TipoRegistro_rap
		End Get
		Set(ByVal value As UAUADODB.Field)
			_TipoRegistro_rap = value
		End Set
	End Property

		Dim _RegistroCompleto_rap As UAUADODB.Field
	Public Property RegistroCompleto_rap() as UAUADODB.Field 
		Get
			Return _RegistroCompleto_rap
		End Get
		Set(ByVal value As UAUADODB.Field)
			_RegistroCompleto_rap = value
		End Set
	End Property

		Dim _StatusProcessamento_rap As UAUADODB.Field
	Public Property StatusProcessamento_rap() as UAUADODB.Field 
		Get
			Return _StatusProcessamento_rap
		End Get
		Set(ByVal value As UAUADODB.Field)
			_StatusProcessamento_rap = value
		End Set
	End Property

		Dim _Observacao_rap As UAUADODB.Field
	Public Property Observacao_rap() as UAUADODB.Field 
		Get
			Return _Observacao_rap
		End Get
		Set(ByVal value As UAUADODB.Field)
			_Observacao_rap = value
		End Set
	End Property

End Class	
#End Region	

#Region "WhereClause"
    <ComVisible(false)> _
Public Class WhereClause

''' <summary>
''' Takes the entity whose Query receives the conditions. The nested tear-off reaches it through
''' _clause._entity.
''' </summary>
Public Sub New(ByVal entity As BusinessEntity)
Me._entity = entity
End Sub

''' <summary>
''' Created once per WhereClause and kept for its lifetime.
''' </summary>
Public ReadOnly Property TearOff As TearOffWhereParameter
Get
	if _tearOff Is Nothing then
		_tearOff = new TearOffWhereParameter(Me)
	End If

	Return _tearOff
End Get
End Property

#Region "TearOff's"
<ComVisible(false)> _
Public class TearOffWhereParameter

Public Sub New(ByVal clause As WhereClause)
	Me._clause = clause
End Sub


''' <summary>
''' Each read of a tear-off property creates a new Equal condition and adds it to the Query. Reading
''' TearOff.ID_rap twice therefore adds two conditions on the same column.
''' </summary>
Public ReadOnly Property ID_rap() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.ID_rap, Parameters.ID_rap, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property IDarp_rap() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.IDarp_rap, Parameters.IDarp_rap, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property NumeroLinha_rap() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.NumeroLinha_rap, Parameters.NumeroLinha_rap, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property TipoRegistro_rap() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoRegistro_rap, Parameters.TipoRegistro_rap, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property RegistroCompleto_rap() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.RegistroCompleto_rap, Parameters.RegistroCompleto_rap, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property StatusProcessamento_rap() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusProcessamento_rap, Parameters.StatusProcessamento_rap, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property Observacao_rap() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.Observacao_rap, Parameters.Observacao_rap, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property


Private _clause as WhereClause
End Class
#End Region	

Public ReadOnly Property ID_rap() As WhereParameter 
Get
	' Caches the tear-off result, so repeated reads of Where.ID_rap return and register one
	' condition. That condition is only created again after WhereClauseReset.
	If _ID_rap_W Is Nothing Then
		_ID_rap_W = TearOff.ID_rap
	End If
	Return _ID_rap_W
End Get
End Property

Public ReadOnly Property IDarp_rap() As WhereParameter 
Get
	If _IDarp_rap_W Is Nothing Then
		_IDarp_rap_W = TearOff.IDarp_rap
	End If
	Return _IDarp_rap_W
End Get
End Property

Public ReadOnly Property NumeroLinha_rap() As WhereParameter 
Get
	If _NumeroLinha_rap_W Is Nothing Then
		_NumeroLinha_rap_W = TearOff.NumeroLinha_rap
	End If
	Return _NumeroLinha_rap_W
End Get
End Property

Public ReadOnly Property TipoRegistro_rap() As WhereParameter 
Get
	If _TipoRegistro_rap_W Is Nothing Then
		_TipoRegistro_rap_W = TearOff.TipoRegistro_rap
	End If
	Return _TipoRegistro_rap_W
End Get
End Property

Public ReadOnly Property RegistroCompleto_rap() As WhereParameter 
Get
	If _RegistroCompleto_rap_W Is Nothing Then
		_RegistroCompleto_rap_W = TearOff.RegistroCompleto_rap
	End If
	Return _RegistroCompleto_rap_W
End Get
End Property

Public ReadOnly Property StatusProcessamento_rap() As WhereParameter 
Get
	If _StatusProcessamento_rap_W Is Nothing Then
		_StatusProcessamento_rap_W = TearOff.StatusProcessamento_rap
	End If
	Return _StatusProcessamento_rap_W
End Get
End Property

Public ReadOnly Property Observacao_rap() As WhereParameter 
Get
	If _Observacao_rap_W Is Nothing Then
		_Observacao_rap_W = TearOff.Observacao_rap
	End If
	Return _Observacao_rap_W
End Get
End Property

Private _ID_rap_W As WhereParameter = Nothing
Private _IDarp_rap_W As WhereParameter = Nothing
Private _NumeroLinha_rap_W As WhereParameter = Nothing
Private _TipoRegistro_rap_W As WhereParameter = Nothing
Private _RegistroCompleto_rap_W As WhereParameter = Nothing
Private _StatusProcessamento_rap_W As WhereParameter = Nothing
Private _Observacao_rap_W As WhereParameter = Nothing

''' <summary>
''' Clearing the cached fields and flushing the Query must happen together. If only the fields were
''' cleared, the old conditions would stay on the Query. If only the Query were flushed, the cached
''' properties would return conditions that are no longer registered.
''' </summary>
Public Sub WhereClauseReset()

_ID_rap_W = Nothing
_IDarp_rap_W = Nothing
_NumeroLinha_rap_W = Nothing
_TipoRegistro_rap_W = Nothing
_RegistroCompleto_rap_W = Nothing
_StatusProcessamento_rap_W = Nothing
_Observacao_rap_W = Nothing
Me._entity.Query.FlushWhereParameters()

End Sub

Private _entity As BusinessEntity
	
Private _tearOff as TearOffWhereParameter
End Class	

#End Region	

#Region "Aggregate Clause"
    <ComVisible(false)> _
Public Class AggregateClause

''' <summary>
''' Mirrors WhereClause, but registers AggregateParameter objects through AddAggregateParameter.
''' </summary>
Public Sub New(ByVal entity As BusinessEntity)
Me._entity = entity
End Sub

Public ReadOnly Property TearOff As TearOffAggregateParameter
Get
	if _tearOff Is Nothing then
		_tearOff = new TearOffAggregateParameter(Me)
	End If

	Return _tearOff
End Get
End Property

#Region "AggregateParameter TearOff's"
<ComVisible(false)> _
Public class TearOffAggregateParameter

Public Sub New(ByVal clause As AggregateClause)
	Me._clause = clause
End Sub


Public ReadOnly Property ID_rap() As AggregateParameter
Get
	' Each read adds a new aggregate parameter to the Query. The cached property below is the way
	' to refer to one column a single time.
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ID_rap, Parameters.ID_rap)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

Public ReadOnly Property IDarp_rap() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IDarp_rap, Parameters.IDarp_rap)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

Public ReadOnly Property NumeroLinha_rap() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumeroLinha_rap, Parameters.NumeroLinha_rap)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

Public ReadOnly Property TipoRegistro_rap() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoRegistro_rap, Parameters.TipoRegistro_rap)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

Public ReadOnly Property RegistroCompleto_rap() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RegistroCompleto_rap, Parameters.RegistroCompleto_rap)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

Public ReadOnly Property StatusProcessamento_rap() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusProcessamento_rap, Parameters.StatusProcessamento_rap)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

Public ReadOnly Property Observacao_rap() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Observacao_rap, Parameters.Observacao_rap)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property


Private _clause as AggregateClause
End Class
#End Region	

Public ReadOnly Property ID_rap() As AggregateParameter 
Get
	If _ID_rap_W Is Nothing Then
		_ID_rap_W = TearOff.ID_rap
	End If
	Return _ID_rap_W
End Get
End Property

Public ReadOnly Property IDarp_rap() As AggregateParameter 
Get
	If _IDarp_rap_W Is Nothing Then
		_IDarp_rap_W = TearOff.IDarp_rap
	End If
	Return _IDarp_rap_W
End Get
End Property

Public ReadOnly Property NumeroLinha_rap() As AggregateParameter 
Get
	If _NumeroLinha_rap_W Is Nothing Then
		_NumeroLinha_rap_W = TearOff.NumeroLinha_rap
	End If
	Return _NumeroLinha_rap_W
End Get
End Property

Public ReadOnly Property TipoRegistro_rap() As AggregateParameter 
Get
	If _TipoRegistro_rap_W Is Nothing Then
		_TipoRegistro_rap_W = TearOff.TipoRegistro_rap
	End If
	Return _TipoRegistro_rap_W
End Get
End Property

Public ReadOnly Property RegistroCompleto_rap() As AggregateParameter 
Get
	If _RegistroCompleto_rap_W Is Nothing Then
		_RegistroCompleto_rap_W = TearOff.RegistroCompleto_rap
	End If
	Return _RegistroCompleto_rap_W
End Get
End Property

Public ReadOnly Property StatusProcessamento_rap() As AggregateParameter 
Get
	If _StatusProcessamento_rap_W Is Nothing Then
		_StatusProcessamento_rap_W = TearOff.StatusProcessamento_rap
	End If
	Return _StatusProcessamento_rap_W
End Get
End Property

Public ReadOnly Property Observacao_rap() As AggregateParameter 
Get
	If _Observacao_rap_W Is Nothing Then
		_Observacao_rap_W = TearOff.Observacao_rap
	End If
	Return _Observacao_rap_W
End Get
End Property

Private _ID_rap_W As AggregateParameter = Nothing
Private _IDarp_rap_W As AggregateParameter = Nothing
Private _NumeroLinha_rap_W As AggregateParameter = Nothing
Private _TipoRegistro_rap_W As AggregateParameter = Nothing
Private _RegistroCompleto_rap_W As AggregateParameter = Nothing
Private _StatusProcessamento_rap_W As AggregateParameter = Nothing
Private _Observacao_rap_W As AggregateParameter = Nothing

''' <summary>
''' Same rule as WhereClauseReset: the cache and the Query's aggregate list are cleared together so
''' they stay consistent.
''' </summary>
Public Sub AggregateClauseReset()

Me._ID_rap_W = Nothing
Me._IDarp_rap_W = Nothing
Me._NumeroLinha_rap_W = Nothing
Me._TipoRegistro_rap_W = Nothing
Me._RegistroCompleto_rap_W = Nothing
Me._StatusProcessamento_rap_W = Nothing
Me._Observacao_rap_W = Nothing
Me._entity.Query.FlushAggregateParameters()

End Sub

Private _entity As BusinessEntity
	
Private _tearOff as TearOffAggregateParameter
End Class	

#End Region	

#Region "JoinClause"
    <ComVisible(false)> _
Public Class JoinClause

''' <summary>
''' Wraps an existing JoinParameter that is owned by the JoinsProxy list. All conditions added here
''' are stored in that parameter, not in this wrapper.
''' </summary>
Public sub New(ByVal JParameter as JoinParameter)
_joinparameter = JParameter
End Sub

Public ReadOnly Property TearOff As TearOffJoinParameter
Get
	if _tearOff Is Nothing then
		_tearOff = new TearOffJoinParameter(_joinparameter)
	End If

	Return _tearOff
End Get
End Property

#Region "JoinParameter TearOff's"
<ComVisible(false)> _
Public class TearOffJoinParameter

Public Sub New(ByVal clause As JoinParameter)
	Me._clause = clause
End Sub


''' <summary>
''' Looks up an existing condition under the column name first, so repeated reads reuse it.
''' Otherwise an Equal condition tied to RegistrosArquivos is created and registered.
''' </summary>
Public ReadOnly Property ID_rap() As JoinCondition
Get
	Dim where As JoinCondition
	If _clause.JoinConditions.ContainsKey("ID_rap") Then
		where = _clause.JoinConditions("ID_rap")
	Else
		where = new JoinCondition(ColumnNames.ID_rap, Parameters.ID_rap, "", WhereParameter.Operand.Equal,False,Nothing,"RegistrosArquivos")
		_clause.AddJoinCondition(where)
	End If
	Return where
End Get
End Property

Public ReadOnly Property IDarp_rap() As JoinCondition
Get
	Dim where As JoinCondition
	If _clause.JoinConditions.ContainsKey("IDarp_rap") Then
		where = _clause.JoinConditions("IDarp_rap")
	Else
		where = new JoinCondition(ColumnNames.IDarp_rap, Parameters.IDarp_rap, "", WhereParameter.Operand.Equal,False,Nothing,"RegistrosArquivos")
		_clause.AddJoinCondition(where)
	End If
	Return where
End Get
End Property

Public ReadOnly Property NumeroLinha_rap() As JoinCondition
Get
	Dim where As JoinCondition
	If _clause.JoinConditions.ContainsKey("NumeroLinha_rap") Then
		where = _clause.JoinConditions("NumeroLinha_rap")
	Else
		where = new JoinCondition(ColumnNames.NumeroLinha_rap, Parameters.NumeroLinha_rap, "", WhereParameter.Operand.Equal,False,Nothing,"RegistrosArquivos")
		_clause.AddJoinCondition(where)
	End If
	Return where
End Get
End Property

Public ReadOnly Property TipoRegistro_rap() As JoinCondition
Get
	Dim where As JoinCondition
	If _clause.JoinConditions.ContainsKey("TipoRegistro_rap") Then
		where = _clause.JoinConditions("TipoRegistro_rap")
	Else
		where = new JoinCondition(ColumnNames.TipoRegistro_rap, Parameters.TipoRegistro_rap, "", WhereParameter.Operand.Equal,False,Nothing,"RegistrosArquivos")
		_clause.AddJoinCondition(where)
	End If
	Return where
End Get
End Property

Public ReadOnly Property RegistroCompleto_rap() As JoinCondition
Get
	Dim where As JoinCondition
	If _clause.JoinConditions.ContainsKey("RegistroCompleto_rap") Then
		where = _clause.JoinConditions("RegistroCompleto_rap")
	Else
		where = new JoinCondition(ColumnNames.RegistroCompleto_rap, Parameters.RegistroCompleto_rap, "", WhereParameter.Operand.Equal,False,Nothing,"RegistrosArquivos")
		_clause.AddJoinCondition(where)
	End If
	Return where
End Get
End Property

Public ReadOnly Property StatusProcessamento_rap() As JoinCondition
Get
	Dim where As JoinCondition
	If _clause.JoinConditions.ContainsKey("StatusProcessamento_rap") Then
		where = _clause.JoinConditions("StatusProcessamento_rap")
	Else
		where = new JoinCondition(ColumnNames.StatusProcessamento_rap, Parameters.StatusProcessamento_rap, "", WhereParameter.Operand.Equal,False,Nothing,"RegistrosArquivos")
		_clause.AddJoinCondition(where)
	End If
	Return where
End Get
End Property

Public ReadOnly Property Observacao_rap() As JoinCondition
Get
	Dim where As JoinCondition
	If _clause.JoinConditions.ContainsKey("Observacao_rap") Then
		where = _clause.JoinConditions("Observacao_rap")
	Else
		where = new JoinCondition(ColumnNames.Observacao_rap, Parameters.Observacao_rap, "", WhereParameter.Operand.Equal,False,Nothing,"RegistrosArquivos")
		_clause.AddJoinCondition(where)
	End If
	Return where
End Get
End Property


Private _clause as JoinParameter
End Class
#End Region	


Public Sub AddResultColumn(ByVal ColumnName As String)
' Forwards to the JoinParameter, which holds the extra result columns taken from the joined table.
_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
End Sub

Public Sub ClearResultColumn()
_joinparameter.ClearResultColumnFromJoinedTable()
End Sub

Protected Sub ClearJoinConditions()
' Clears the shared condition dictionary and also resets the per-wrapper caches. Without the
' reset, the cached properties would keep returning conditions that are no longer in the
' dictionary.
_joinparameter.JoinConditions.Clear()
_ID_rap_J = Nothing
_IDarp_rap_J = Nothing
_NumeroLinha_rap_J = Nothing
_TipoRegistro_rap_J = Nothing
_RegistroCompleto_rap_J = Nothing
_StatusProcessamento_rap_J = Nothing
_Observacao_rap_J = Nothing
End Sub

 
''' <summary>
''' Joins a column from another join clause, or from the main table when FromJoinClause is Nothing.
''' Conditions are reused under the same column key.
''' </summary>
Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand=WhereParameter.Operand.Equal) As JoinCondition
Dim where As JoinCondition
Dim colName As String
If FromJoinClause Is Nothing Then
	colName = ColumnParameter.Name.Replace("@", "")
Else
	' An alias "RA" with parameter "@IDarp_rap" gives the key "[RA].[IDarp_rap]". With no clause,
	' the key is just "IDarp_rap".
	colName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
End If

If _joinparameter.JoinConditions.ContainsKey(colName) Then
	where = _joinparameter.JoinConditions(colName)
Else
	where = new JoinCondition(colName,ColumnParameter,  "", Operand,False,Nothing,Nothing)
	_joinparameter.AddJoinCondition(where)
End If
Return where
End Function


Public ReadOnly Property ID_rap() As JoinCondition 
Get
	' The cache lives in this JoinClause wrapper only. JoinsProxy.Item returns a new wrapper on
	' each call, so reuse across calls comes from the dictionary lookup in the tear-off.
	If _ID_rap_J Is Nothing Then
		_ID_rap_J = TearOff.ID_rap
	End If
	Return _ID_rap_J
End Get
End Property

Public ReadOnly Property IDarp_rap() As JoinCondition 
Get
	If _IDarp_rap_J Is Nothing Then
		_IDarp_rap_J = TearOff.IDarp_rap
	End If
	Return _IDarp_rap_J
End Get
End Property

Public ReadOnly Property NumeroLinha_rap() As JoinCondition 
Get
	If _NumeroLinha_rap_J Is Nothing Then
		_NumeroLinha_rap_J = TearOff.NumeroLinha_rap
	End If
	Return _NumeroLinha_rap_J
End Get
End Property

Public ReadOnly Property TipoRegistro_rap() As JoinCondition 
Get
	If _TipoRegistro_rap_J Is Nothing Then
		_TipoRegistro_rap_J = TearOff.TipoRegistro_rap
	End If
	Return _TipoRegistro_rap_J
End Get
End Property

Public ReadOnly Property RegistroCompleto_rap() As JoinCondition 
Get
	If _RegistroCompleto_rap_J Is Nothing Then
		_RegistroCompleto_rap_J = TearOff.RegistroCompleto_rap
	End If
	Return _RegistroCompleto_rap_J
End Get
End Property

Public ReadOnly Property StatusProcessamento_rap() As JoinCondition 
Get
	If _StatusProcessamento_rap_J Is Nothing Then
		_StatusProcessamento_rap_J = TearOff.StatusProcessamento_rap
	End If
	Return _StatusProcessamento_rap_J
End Get
End Property

Public ReadOnly Property Observacao_rap() As JoinCondition 
Get
	If _Observacao_rap_J Is Nothing Then
		_Observacao_rap_J = TearOff.Observacao_rap
	End If
	Return _Observacao_rap_J
End Get
End Property

Private _ID_rap_J As JoinCondition = Nothing
Private _IDarp_rap_J As JoinCondition = Nothing
Private _NumeroLinha_rap_J As JoinCondition = Nothing
Private _TipoRegistro_rap_J As JoinCondition = Nothing
Private _RegistroCompleto_rap_J As JoinCondition = Nothing
Private _StatusProcessamento_rap_J As JoinCondition = Nothing
Private _Observacao_rap_J As JoinCondition = Nothing

Private _joinparameter as JoinParameter
Private _tearOff as TearOffJoinParameter


End Class	

<ComVisible(false)> _
Public Class JoinsProxy
Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

''' <summary>
''' Returns Nothing for an unknown alias instead of raising an error. Callers must check the result
''' before using it, for example before reading a column condition.
''' </summary>
Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
Get
	Dim parameter As JoinParameter
	If Me.Contains(JoinedAlias) Then
		parameter = MyBase.Item(JoinedAlias)
		' A new wrapper is created on every lookup. Its TearOff and cached conditions start empty,
		' while the JoinParameter behind it is shared.
		return new JoinClause(parameter)
	Else
		Return Nothing
	End If
	
End Get
End Property

End Class	
#End Region	
End Class
