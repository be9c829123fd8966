' Maps rows of the PatrimonioHorasServ table onto a recordset-style entity built on
' SqlClientEntity, and gives callers typed access to its ten columns. Where, Aggregate and Joins
' are created lazily and feed parameters and join conditions into the one Query owned by the
' entity. Their per-column properties cache what they create, so reading the same column twice
' reuses one object until a reset. Insert, Alter and AddNew validate a PatrimonioHorasServInfo
' before handing it to the base class, and the overridden Get*Command methods supply the SQL text.
' Num_phs is both primary key and identity, so it is left out of inserted columns and read back as
' an output parameter.
Imports System.Collections.Specialized
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


Imports UAUADODB
''' <summary>
''' Abstract base for the table's entity. All SQL below uses the table name that the constructor
''' stores in QuerySource, and every clause object created here writes into this entity's Query.
''' </summary>
Public MustInherit Class _PatrimonioHorasServ
    Inherits SqlClientEntity

#Region " Where Clause "

''' <summary>
''' Holds one cached WhereParameter per column. The first read of a column property creates an Equal
''' condition and registers it with the entity's Query under QuerySource. WhereClauseReset drops
''' both the cached conditions and the query's where parameters.
''' </summary>
<ComVisible(False)> Public Class WhereClause

#Region " TearOff's "

''' <summary>
''' Uncached counterpart of the WhereClause properties: each getter call builds and registers a new
''' parameter. Reading TearOff.Data_phs twice therefore adds two separate conditions on the same
''' column, which is how two bounds on one column can be expressed.
''' </summary>
<ComVisible(False)> Public Class TearOffWhereParameter

''' <summary>
''' Keeps the owning clause so the getters can reach _clause._entity.Query and QuerySource.
''' </summary>
Public Sub New(ByVal clause As WhereClause)
	Me._clause = clause
End Sub


      Public ReadOnly Property Num_phs() As WhereParameter
          Get
              ' The column comes from ColumnNames and the typed value holder from Parameters; the
              ' operand starts as Equal, and the caller may change it on the returned object.
              Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_phs, Parameters.Num_phs, WhereParameter.Operand.Equal)
              ' Registration happens inside the getter, so simply reading the property adds a
              ' condition to the query, even if the caller never sets a value.
              Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
          End Get
      End Property

      Public ReadOnly Property Empresa_phs() As WhereParameter
          Get
              Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_phs, Parameters.Empresa_phs, WhereParameter.Operand.Equal)
              Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
          End Get
      End Property

      Public ReadOnly Property Obra_phs() As WhereParameter
          Get
              Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_phs, Parameters.Obra_phs, WhereParameter.Operand.Equal)
              Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
          End Get
      End Property

      Public ReadOnly Property NumPat_phs() As WhereParameter
          Get
              Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPat_phs, Parameters.NumPat_phs, WhereParameter.Operand.Equal)
              Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
          End Get
      End Property

      Public ReadOnly Property Item_phs() As WhereParameter
          Get
              Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_phs, Parameters.Item_phs, WhereParameter.Operand.Equal)
              Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
          End Get
      End Property

      Public ReadOnly Property Contrato_phs() As WhereParameter
          Get
              Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_phs, Parameters.Contrato_phs, WhereParameter.Operand.Equal)
              Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
          End Get
      End Property

      Public ReadOnly Property Produto_phs() As WhereParameter
          Get
              Dim where As WhereParameter = New WhereParameter(ColumnNames.Produto_phs, Parameters.Produto_phs, WhereParameter.Operand.Equal)
              Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
          End Get
      End Property

      Public ReadOnly Property Serv_phs() As WhereParameter
          Get
              Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_phs, Parameters.Serv_phs, WhereParameter.Operand.Equal)
              Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
          End Get
      End Property

      Public ReadOnly Property Data_phs() As WhereParameter
          Get
              Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_phs, Parameters.Data_phs, WhereParameter.Operand.Equal)
              Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
          End Get
      End Property

      Public ReadOnly Property Horas_phs() As WhereParameter
          Get
              Dim where As WhereParameter = New WhereParameter(ColumnNames.Horas_phs, Parameters.Horas_phs, WhereParameter.Operand.Equal)
              Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
          End Get
      End Property


''' <summary>
''' Back reference to the owning WhereClause, set only by the constructor.
''' </summary>
Private _clause as WhereClause
End Class
#End Region	

''' <summary>
''' Lazy cache: the first read calls TearOff.Num_phs, which registers the condition once; later
''' reads return that same object, so repeated use adds no duplicate condition until
''' WhereClauseReset.
''' </summary>
Public ReadOnly Property Num_phs() As WhereParameter 
Get
	If _Num_phs_W Is Nothing Then
		_Num_phs_W = TearOff.Num_phs
	End If
	Return _Num_phs_W
End Get
End Property

Public ReadOnly Property Empresa_phs() As WhereParameter 
Get
	If _Empresa_phs_W Is Nothing Then
		_Empresa_phs_W = TearOff.Empresa_phs
	End If
	Return _Empresa_phs_W
End Get
End Property

Public ReadOnly Property Obra_phs() As WhereParameter 
Get
	If _Obra_phs_W Is Nothing Then
		_Obra_phs_W = TearOff.Obra_phs
	End If
	Return _Obra_phs_W
End Get
End Property

Public ReadOnly Property NumPat_phs() As WhereParameter 
Get
	If _NumPat_phs_W Is Nothing Then
		_NumPat_phs_W = TearOff.NumPat_phs
	End If
	Return _NumPat_phs_W
End Get
End Property

Public ReadOnly Property Item_phs() As WhereParameter 
Get
	If _Item_phs_W Is Nothing Then
		_Item_phs_W = TearOff.Item_phs
	End If
	Return _Item_phs_W
End Get
End Property

Public ReadOnly Property Contrato_phs() As WhereParameter 
Get
	If _Contrato_phs_W Is Nothing Then
		_Contrato_phs_W = TearOff.Contrato_phs
	End If
	Return _Contrato_phs_W
End Get
End Property

Public ReadOnly Property Produto_phs() As WhereParameter 
Get
	If _Produto_phs_W Is Nothing Then
		_Produto_phs_W = TearOff.Produto_phs
	End If
	Return _Produto_phs_W
End Get
End Property

Public ReadOnly Property Serv_phs() As WhereParameter 
Get
	If _Serv_phs_W Is Nothing Then
		_Serv_phs_W = TearOff.Serv_phs
	End If
	Return _Serv_phs_W
End Get
End Property

Public ReadOnly Property Data_phs() As WhereParameter 
Get
	If _Data_phs_W Is Nothing Then
		_Data_phs_W = TearOff.Data_phs
	End If
	Return _Data_phs_W
End Get
End Property

Public ReadOnly Property Horas_phs() As WhereParameter 
Get
	If _Horas_phs_W Is Nothing Then
		_Horas_phs_W = TearOff.Horas_phs
	End If
	Return _Horas_phs_W
End Get
End Property

''' <summary>
''' Nothing means the column has not been requested since construction or the last WhereClauseReset.
''' </summary>
Private _Num_phs_W As WhereParameter = Nothing
Private _Empresa_phs_W As WhereParameter = Nothing
Private _Obra_phs_W As WhereParameter = Nothing
Private _NumPat_phs_W As WhereParameter = Nothing
Private _Item_phs_W As WhereParameter = Nothing
Private _Contrato_phs_W As WhereParameter = Nothing
Private _Produto_phs_W As WhereParameter = Nothing
Private _Serv_phs_W As WhereParameter = Nothing
Private _Data_phs_W As WhereParameter = Nothing
Private _Horas_phs_W As WhereParameter = Nothing

''' <summary>
''' Both halves are needed. Flushing only the query would leave cached parameters that later reads
''' return without registering them again. Clearing only the caches would leave the old conditions
''' in the query.
''' </summary>
Public Sub WhereClauseReset()

_Num_phs_W = Nothing
_Empresa_phs_W = Nothing
_Obra_phs_W = Nothing
_NumPat_phs_W = Nothing
_Item_phs_W = Nothing
_Contrato_phs_W = Nothing
_Produto_phs_W = Nothing
_Serv_phs_W = Nothing
_Data_phs_W = Nothing
_Horas_phs_W = Nothing
	Me._entity.Query.FlushWhereParameters()

End Sub

''' <summary>
''' The entity whose Query receives every condition. The tear-off reaches it through
''' _clause._entity, which a nested class may read even though the field is private.
''' </summary>
Private _entity As BusinessEntity
Public Sub New(ByVal entity As BusinessEntity)
Me._entity = entity
End Sub
		
''' <summary>
''' One tear-off per clause. It has no state of its own beyond the clause, so sharing it is
''' harmless.
''' </summary>
Private _tearOff As TearOffWhereParameter
Public ReadOnly Property TearOff As TearOffWhereParameter
Get
	If _tearOff Is Nothing Then
		_tearOff = new TearOffWhereParameter(Me)
	End If

	Return _tearOff
End Get
End Property

End Class

#End Region	

#Region " Aggregate Clause "
''' <summary>
''' Same pattern as WhereClause, but for aggregate parameters. AddAggregateParameter is called
''' without QuerySource and with no operand.
''' </summary>
<ComVisible(False)> Public Class AggregateClause

#Region " Aggregate TearOff's "
''' <summary>
''' Each getter call creates and registers a new AggregateParameter, so two reads of the same
''' tear-off property yield two aggregates on that column.
''' </summary>
<ComVisible(False)> Public Class TearOffAggregateParameter

     Public ReadOnly Property Num_phs() As AggregateParameter
         Get
             ' An aggregate parameter carries only the column name and its typed parameter; which
             ' aggregate function applies is set by the caller on the returned object.
             Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_phs, Parameters.Num_phs)
             Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
         End Get
     End Property

     Public ReadOnly Property Empresa_phs() As AggregateParameter
         Get
             Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_phs, Parameters.Empresa_phs)
             Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
         End Get
     End Property

     Public ReadOnly Property Obra_phs() As AggregateParameter
         Get
             Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_phs, Parameters.Obra_phs)
             Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
         End Get
     End Property

     Public ReadOnly Property NumPat_phs() As AggregateParameter
         Get
             Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPat_phs, Parameters.NumPat_phs)
             Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
         End Get
     End Property

     Public ReadOnly Property Item_phs() As AggregateParameter
         Get
             Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_phs, Parameters.Item_phs)
             Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
         End Get
     End Property

     Public ReadOnly Property Contrato_phs() As AggregateParameter
         Get
             Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_phs, Parameters.Contrato_phs)
             Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
         End Get
     End Property

     Public ReadOnly Property Produto_phs() As AggregateParameter
         Get
             Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Produto_phs, Parameters.Produto_phs)
             Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
         End Get
     End Property

     Public ReadOnly Property Serv_phs() As AggregateParameter
         Get
             Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serv_phs, Parameters.Serv_phs)
             Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
         End Get
     End Property

     Public ReadOnly Property Data_phs() As AggregateParameter
         Get
             Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_phs, Parameters.Data_phs)
             Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
         End Get
     End Property

     Public ReadOnly Property Horas_phs() As AggregateParameter
         Get
             Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Horas_phs, Parameters.Horas_phs)
             Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
         End Get
     End Property


Private _clause as AggregateClause
Public Sub New(ByVal clause as AggregateClause)
Me._clause = clause
End Sub
End Class
#End Region	

''' <summary>
''' Cached the same way as the where properties. Repeated reads return the first registered
''' aggregate until AggregateClauseReset.
''' </summary>
Public ReadOnly Property Num_phs() As AggregateParameter 
Get
	If _Num_phs_W Is Nothing Then
		_Num_phs_W = TearOff.Num_phs
	End If
	Return _Num_phs_W
End Get
End Property

Public ReadOnly Property Empresa_phs() As AggregateParameter 
Get
	If _Empresa_phs_W Is Nothing Then
		_Empresa_phs_W = TearOff.Empresa_phs
	End If
	Return _Empresa_phs_W
End Get
End Property

Public ReadOnly Property Obra_phs() As AggregateParameter 
Get
	If _Obra_phs_W Is Nothing Then
		_Obra_phs_W = TearOff.Obra_phs
	End If
	Return _Obra_phs_W
End Get
End Property

Public ReadOnly Property NumPat_phs() As AggregateParameter 
Get
	If _NumPat_phs_W Is Nothing Then
		_NumPat_phs_W = TearOff.NumPat_phs
	End If
	Return _NumPat_phs_W
End Get
End Property

Public ReadOnly Property Item_phs() As AggregateParameter 
Get
	If _Item_phs_W Is Nothing Then
		_Item_phs_W = TearOff.Item_phs
	End If
	Return _Item_phs_W
End Get
End Property

Public ReadOnly Property Contrato_phs() As AggregateParameter 
Get
	If _Contrato_phs_W Is Nothing Then
		_Contrato_phs_W = TearOff.Contrato_phs
	End If
	Return _Contrato_phs_W
End Get
End Property

Public ReadOnly Property Produto_phs() As AggregateParameter 
Get
	If _Produto_phs_W Is Nothing Then
		_Produto_phs_W = TearOff.Produto_phs
	End If
	Return _Produto_phs_W
End Get
End Property

Public ReadOnly Property Serv_phs() As AggregateParameter 
Get
	If _Serv_phs_W Is Nothing Then
		_Serv_phs_W = TearOff.Serv_phs
	End If
	Return _Serv_phs_W
End Get
End Property

Public ReadOnly Property Data_phs() As AggregateParameter 
Get
	If _Data_phs_W Is Nothing Then
		_Data_phs_W = TearOff.Data_phs
	End If
	Return _Data_phs_W
End Get
End Property

Public ReadOnly Property Horas_phs() As AggregateParameter 
Get
	If _Horas_phs_W Is Nothing Then
		_Horas_phs_W = TearOff.Horas_phs
	End If
	Return _Horas_phs_W
End Get
End Property

''' <summary>
''' Nothing means not yet requested since construction or the last AggregateClauseReset.
''' </summary>
Private _Num_phs_W As AggregateParameter = Nothing
Private _Empresa_phs_W As AggregateParameter = Nothing
Private _Obra_phs_W As AggregateParameter = Nothing
Private _NumPat_phs_W As AggregateParameter = Nothing
Private _Item_phs_W As AggregateParameter = Nothing
Private _Contrato_phs_W As AggregateParameter = Nothing
Private _Produto_phs_W As AggregateParameter = Nothing
Private _Serv_phs_W As AggregateParameter = Nothing
Private _Data_phs_W As AggregateParameter = Nothing
Private _Horas_phs_W As AggregateParameter = Nothing

''' <summary>
''' Clears the caches and flushes the query's aggregate parameters together, for the same reason as
''' WhereClauseReset.
''' </summary>
Public Sub AggregateClauseReset()

_Num_phs_W = Nothing
_Empresa_phs_W = Nothing
_Obra_phs_W = Nothing
_NumPat_phs_W = Nothing
_Item_phs_W = Nothing
_Contrato_phs_W = Nothing
_Produto_phs_W = Nothing
_Serv_phs_W = Nothing
_Data_phs_W = Nothing
_Horas_phs_W = Nothing
	Me._entity.Query.FlushAggregateParameters()

End Sub

Private _entity As BusinessEntity
Public Sub New(ByVal entity As BusinessEntity)
Me._entity = entity
End Sub
		
Private _tearOff As TearOffAggregateParameter
Public ReadOnly Property TearOff As TearOffAggregateParameter
Get
	If _tearOff Is Nothing Then
		_tearOff = new TearOffAggregateParameter(Me)
	End If

	Return _tearOff
End Get
End Property

End Class

#End Region	

''' <summary>
''' Builds a positional INSERT whose placeholders follow the order set by CreateParameters. With the
''' nine data parameters the columns become "[Empresa_phs],[Obra_phs],...,[Horas_phs]" and the
''' values "?,?,?,?,?,?,?,?,?". A final "?" binds to Num_phs, which receives the generated identity.
''' </summary>
Protected Overrides Function GetInsertCommand() As Command
Dim cmd As Command = New Command

Dim sqlColumns As New System.Text.StringBuilder()
  Dim sqlValues As New System.Text.StringBuilder()

        ' Plain text command: the placeholders are bound by position, not by name.
        cmd.CommandType = CommandTypeEnum.adCmdText
CreateParameters(cmd)

  ' Skips the identity column and derives each column name by stripping "@" from the parameter
  ' name, so "@Obra_phs" becomes "[Obra_phs]". The parameter names must therefore match the
  ' table's column names.
  For Each p As UAUADODB.Parameter In cmd.Parameters
            If p.Name <> Parameters.Num_phs.Name Then
		        sqlColumns.Append("[")
		        sqlColumns.Append(p.Name.Replace("@", ""))
		        sqlColumns.Append("],")
		        sqlValues.Append("?,")
            End If
  Next

  ' Looks up Num_phs by name and makes it an output parameter so that the value selected from
  ' SCOPE_IDENTITY() is returned through it.
  Dim p1 As UAUADODB.Parameter = New UAUADODB.ParameterClass
  p1 = cmd.Parameters(Parameters.Num_phs.Name)
  p1.Direction = ParameterDirectionEnum.adParamOutput

  ' ToString(0, Length - 1) drops the trailing comma that the loop leaves on both lists.
  ' SCOPE_IDENTITY() is SQL Server's last identity value generated in the current scope, so the
  ' trailing "?" receives the new Num_phs.
  cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
                  New Object() {Me.QuerySource, sqlColumns.ToString(0, sqlColumns.Length - 1), _
                  sqlValues.ToString(0, sqlValues.Length - 1), "?"})

Return cmd
End Function

''' <summary>
''' Uses the same parameter set as insert, Num_phs included, and lets the base GetSQLUpdate produce
''' the SQL text from that collection.
''' </summary>
Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command
cmd.CommandType = CommandTypeEnum.adCmdText
CreateParameters(cmd)
cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
Return cmd
End Function

''' <summary>
''' Only the key parameter is appended. The text is the declaration prefix produced from the
''' command's parameters, followed by a DELETE limited by the base class's primary-key WHERE clause.
''' </summary>
Protected Overrides Function GetDeleteCommand() As Command
Dim sqlClausule As System.Text.StringBuilder = New System.Text.StringBuilder()
Dim cmd As Command = New Command

        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_phs)
cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
cmd.CommandText += ("DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey())
Return cmd
End Function

''' <summary>
''' The order of the appends fixes the order of the INSERT placeholders. Num_phs must stay last,
''' because the final "?" in the insert text is its output slot; moving it would bind a data value
''' to the identity and shift every column.
''' </summary>
Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Empresa_phs)
        cmd.Parameters.Append(Parameters.Obra_phs)
        cmd.Parameters.Append(Parameters.NumPat_phs)
        cmd.Parameters.Append(Parameters.Item_phs)
        cmd.Parameters.Append(Parameters.Contrato_phs)
        cmd.Parameters.Append(Parameters.Produto_phs)
        cmd.Parameters.Append(Parameters.Serv_phs)
        cmd.Parameters.Append(Parameters.Data_phs)
        cmd.Parameters.Append(Parameters.Horas_phs)

        cmd.Parameters.Append(Parameters.Num_phs)

End Sub

''' <summary>
''' Single-column key. GetWherePrimaryKey, used by LoadByPrimaryKey and GetDeleteCommand, comes from
''' the base class that reads this list.
''' </summary>
Protected overloads Overrides Function GetPrimaryKeyFields() As String()
Return New String() {ColumnNames.Num_phs}
End Function


''' <summary>
''' The key column is also the identity, which is why GetInsertCommand leaves it out of the column
''' list and reads it back instead.
''' </summary>
Protected Overrides Function GetIdentityField() As String
Return ColumnNames.Num_phs
End Function

''' <summary>
''' Positions the cursor on the zero-based row Index by rewinding and then stepping forward, so the
''' cost grows with Index.
''' </summary>
Public Sub Item(ByVal [Index] as Integer)
' An index at or past RowCount steps through every row, which leaves the cursor on
' the last row.
If [Index] >= Me.RowCount then
Me.Rewind()
For i As Integer = 0 To Me.RowCount - 2
	Me.MoveNext()
	
Next
ElseIf [Index] <= 0 Then
' Zero or any negative index leaves the cursor on the first row.
Me.Rewind()
Else
Me.Rewind()
' Index - 1 is the last loop value, giving Index moves. For Index = 3 the loop runs for i = 0, 1
' and 2, three MoveNext calls, and lands on the fourth row.
For i As Integer = 0 To [Index] - 1
	Me.MoveNext()
Next
End If
End Sub

''' <summary>
''' The proxy is created on first access and handed to the Query only then, so the query keeps one
''' JoinsProxy for the entity's lifetime.
''' </summary>
Private _joins As JoinsProxy = Nothing
Public ReadOnly Property Joins As JoinsProxy
Get
If _joins Is Nothing Then
	_joins = new JoinsProxy()

	Me.Query.SetJoins(_joins)
End If

Return _joins
End Get
End Property

#Region "Add, Edit, Delete and Load Data"

    ''' <summary>
    ''' Cache of Field objects passed to the base GetField together with the column name by every
    ''' typed property below; all entries start as Nothing.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Validation entry point shared by AddNew, Insert and Alter. It currently consists of the
    ''' not-null check, and the bare Throw rethrows with the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPatrimonioHorasServInfo as PatrimonioHorasServInfo)
        Try
             'Validar Campos Not Null
    Me.ValidaDadosNotNull(objPatrimonioHorasServInfo)
            
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_phs as Integer)
        Try

        Catch ex As Exception
            Throw
        End Try
    End Sub

''' <summary>
''' Collects the names of all missing required fields before failing, so a single
''' ExceptionValoresInvalidos reports every one of them. If Obra_phs and Horas_phs are both Nothing,
''' the list is "Obra_phs,Horas_phs," with its trailing comma kept. Empresa_phs, NumPat_phs,
''' Contrato_phs and Produto_phs are not checked here.
''' </summary>
Private Sub ValidaDadosNotNull(objPatrimonioHorasServInfo as PatrimonioHorasServInfo)

Dim functionReturnValue As String = ""
        Try
           
            If objPatrimonioHorasServInfo.Obra_phs Is Nothing Then
                functionReturnValue += "Obra_phs,"
            End If

            If objPatrimonioHorasServInfo.Item_phs Is Nothing Then
                functionReturnValue += "Item_phs,"
            End If

            If objPatrimonioHorasServInfo.Serv_phs Is Nothing Then
                functionReturnValue += "Serv_phs,"
            End If

            If objPatrimonioHorasServInfo.Data_phs = "#12:00:00 AM#" Then
                functionReturnValue += "Data_phs,"
            End If

            If objPatrimonioHorasServInfo.Horas_phs Is Nothing Then
                functionReturnValue += "Horas_phs,"
            End If

            ' The exception is raised only when at least one name was collected; a fully populated
            ' info passes silently.
            If functionReturnValue <> "" Then
                Throw New ExceptionValoresInvalidos("", functionReturnValue)
            End If    

     Catch ex As Exception

         Throw 

End Try

End Sub

    ''' <summary>
    ''' Adds to or edits the in-memory rows. When rows are loaded, it first searches for a row with
    ''' the info's key; only if that search ends at EOF is a new row added, otherwise the found row
    ''' is overwritten. For example, with a row whose Num_phs is 7 already loaded, passing an info
    ''' with Num_phs 7 updates that row instead of appending a second one.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPatrimonioHorasServInfo as PatrimonioHorasServInfo)
        Try

            ValidaDados(objPatrimonioHorasServInfo)
             
 		        ' With no rows there is nothing to search, so a new row is always added.
 		        If Me.RowCount <> 0 Then
 		            Me.FindByPrimaryKey(objPatrimonioHorasServInfo)

 		            If Me.DefaultView.EOF	Then 
 			            MyBase.AddNew()
 		            End If
 		        Else
 			            MyBase.AddNew()
 		        End If

            ' Num_phs is not copied. A found row keeps its key, and a new row leaves the identity
            ' for the database to supply.
            Me.Empresa_phs = objPatrimonioHorasServInfo.Empresa_phs
            Me.Obra_phs = objPatrimonioHorasServInfo.Obra_phs
            Me.NumPat_phs = objPatrimonioHorasServInfo.NumPat_phs
            Me.Item_phs = objPatrimonioHorasServInfo.Item_phs
            Me.Contrato_phs = objPatrimonioHorasServInfo.Contrato_phs
            Me.Produto_phs = objPatrimonioHorasServInfo.Produto_phs
            Me.Serv_phs = objPatrimonioHorasServInfo.Serv_phs
            Me.Data_phs = objPatrimonioHorasServInfo.Data_phs
            Me.Horas_phs = objPatrimonioHorasServInfo.Horas_phs

Catch ex As Exception
Throw 
End Try

End Sub


    ''' <summary>
    ''' After validation the base Insert runs. The method then returns whatever Num_phs the info
    ''' object holds, which is the value the insert command is built to read back through its output
    ''' parameter.
    ''' </summary>
    Public Function Insert(ByVal objPatrimonioHorasServInfo as PatrimonioHorasServInfo) As Integer
        Try
            ValidaDados(objPatrimonioHorasServInfo)
		MyBase.Insert(objPatrimonioHorasServInfo)
            Insert = objPatrimonioHorasServInfo.Num_phs

        Catch ex As Exception
            Throw 
        End Try

End Function

    ''' <summary>
    ''' Validates with the same rules as Insert, then passes the whole info to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objPatrimonioHorasServInfo As PatrimonioHorasServInfo)
        Try
            ValidaDados(objPatrimonioHorasServInfo)
            
            MyBase.Alter(objPatrimonioHorasServInfo)
        Catch ex As Exception
            Throw 
        End Try

 End Sub


    ''' <summary>
    ''' Convenience overload: wraps the key in a new info object that has only Num_phs set and
    ''' delegates to the info overload.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_phs As Integer)
        Try

            ValidaDELETE(Num_phs)

            Dim objPatrimonioHorasServInfo As New PatrimonioHorasServInfo ()
      objPatrimonioHorasServInfo.Num_phs = Num_phs
            
      Me.Delete(objPatrimonioHorasServInfo)
        Catch ex As Exception
            Throw 
        End Try

End Sub


    ''' <summary>
    ''' Deletes in the database first, then removes the matching row from the loaded recordset so
    ''' the in-memory data agrees with the table. The caller's cursor position and filter are saved
    ''' before the search and restored afterwards.
    ''' </summary>
    Public Overloads  Sub Delete(ByVal objPatrimonioHorasServInfo As PatrimonioHorasServInfo)
       Dim dados As New Talledex.UAU.Repositorio.PatrimonioHorasServ

        Try
		ValidaDELETE(objPatrimonioHorasServInfo.Num_phs)
            
            MyBase.Delete(objPatrimonioHorasServInfo)

            ' With no rows loaded there is no local copy to remove.
            If Me.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()

                ' A search object holding only the key, so FindByPrimaryKey matches on Num_phs
                ' alone.
                Dim f As New PatrimonioHorasServInfo()
                f.Num_phs = objPatrimonioHorasServInfo.Num_phs
                MyBase.FindByPrimaryKey(f)

                ' If the row is not among the loaded ones, the search ends at EOF and nothing
                ' local is touched.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                
                    ' Accepts the removal on the current row only, so it is not left as a pending
                    ' change in the local view.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Restores the position and filter that were saved before the search moved the
                ' cursor.
                RestaurarPosicaoFiltro()
            End If
	Catch ex As Exception
            Throw 
        End Try
		
End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. When the cursor is at BOF or EOF, it returns
    ''' an info with default values rather than Nothing, so callers cannot test for Nothing to
    ''' detect "no row".
    ''' </summary>
    Public Function GetInfoData() As PatrimonioHorasServInfo
        Dim ValueReturn As New PatrimonioHorasServInfo
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
         ValueReturn.Num_phs = Me.Num_phs
         ValueReturn.Empresa_phs = Me.Empresa_phs
         ValueReturn.Obra_phs = Me.Obra_phs
         ValueReturn.NumPat_phs = Me.NumPat_phs
         ValueReturn.Item_phs = Me.Item_phs
         ValueReturn.Contrato_phs = Me.Contrato_phs
         ValueReturn.Produto_phs = Me.Produto_phs
         ValueReturn.Serv_phs = Me.Serv_phs
         ValueReturn.Data_phs = Me.Data_phs
         ValueReturn.Horas_phs = Me.Horas_phs
        End If
        	
        Return ValueReturn
    End Function

#End Region	

#Region " Parameters "
''' <summary>
''' Typed parameter factories. Each property calls CriaADODBAParameter with the "@" name, SQL type
''' and size. The size is 0 for fixed-width types and the maximum length for VarChar: Obra_phs 5,
''' Item_phs 50, Serv_phs 10 and Horas_phs 5.
''' </summary>
<ComVisible(False)> Public class Parameters

Shared ReadOnly property Num_phs As UAUADODB.Parameter
Get
    Return UAUADODBUtil.CriaADODBAParameter("@Num_phs", System.Data.SqlDbType.Int, 0)
End Get
End Property

Shared ReadOnly property Empresa_phs As UAUADODB.Parameter
Get
    Return UAUADODBUtil.CriaADODBAParameter("@Empresa_phs", System.Data.SqlDbType.SmallInt, 0)
End Get
End Property

Shared ReadOnly property Obra_phs As UAUADODB.Parameter
Get
    Return UAUADODBUtil.CriaADODBAParameter("@Obra_phs", System.Data.SqlDbType.VarChar, 5)
End Get
End Property

Shared ReadOnly property NumPat_phs As UAUADODB.Parameter
Get
    Return UAUADODBUtil.CriaADODBAParameter("@NumPat_phs", System.Data.SqlDbType.Int, 0)
End Get
End Property

Shared ReadOnly property Item_phs As UAUADODB.Parameter
Get
    Return UAUADODBUtil.CriaADODBAParameter("@Item_phs", System.Data.SqlDbType.VarChar, 50)
End Get
End Property

Shared ReadOnly property Contrato_phs As UAUADODB.Parameter
Get
    Return UAUADODBUtil.CriaADODBAParameter("@Contrato_phs", System.Data.SqlDbType.Int, 0)
End Get
End Property

Shared ReadOnly property Produto_phs As UAUADODB.Parameter
Get
    Return UAUADODBUtil.CriaADODBAParameter("@Produto_phs", System.Data.SqlDbType.Int, 0)
End Get
End Property

Shared ReadOnly property Serv_phs As UAUADODB.Parameter
Get
    Return UAUADODBUtil.CriaADODBAParameter("@Serv_phs", System.Data.SqlDbType.VarChar, 10)
End Get
End Property

Shared ReadOnly property Data_phs As UAUADODB.Parameter
Get
    Return UAUADODBUtil.CriaADODBAParameter("@Data_phs", System.Data.SqlDbType.DateTime, 0)
End Get
End Property

Shared ReadOnly property Horas_phs As UAUADODB.Parameter
Get
    Return UAUADODBUtil.CriaADODBAParameter("@Horas_phs", System.Data.SqlDbType.VarChar, 5)
End Get
End Property

End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' COM-visible instance wrapper around ColumnNames. Constants are shared members, which COM
    ''' clients cannot read, so each one is re-exposed as an instance property.
    ''' </summary>
    <ComClass()> Public Class PatrimonioHorasServColumnNames

   		Public ReadOnly Property Num_phs() As string
   Get
    Return ColumnNames.Num_phs
   End Get
  End Property

   		Public ReadOnly Property Empresa_phs() As string
   Get
    Return ColumnNames.Empresa_phs
   End Get
  End Property

   		Public ReadOnly Property Obra_phs() As string
   Get
    Return ColumnNames.Obra_phs
   End Get
  End Property

   		Public ReadOnly Property NumPat_phs() As string
   Get
    Return ColumnNames.NumPat_phs
   End Get
  End Property

   		Public ReadOnly Property Item_phs() As string
   Get
    Return ColumnNames.Item_phs
   End Get
  End Property

   		Public ReadOnly Property Contrato_phs() As string
   Get
    Return ColumnNames.Contrato_phs
   End Get
  End Property

   		Public ReadOnly Property Produto_phs() As string
   Get
    Return ColumnNames.Produto_phs
   End Get
  End Property

   		Public ReadOnly Property Serv_phs() As string
   Get
    Return ColumnNames.Serv_phs
   End Get
  End Property

   		Public ReadOnly Property Data_phs() As string
   Get
    Return ColumnNames.Data_phs
   End Get
  End Property

   		Public ReadOnly Property Horas_phs() As string
   Get
    Return ColumnNames.Horas_phs
   End Get
  End Property

    End Class

''' <summary>
''' Column name constants. They must match both the table and the Parameters names without "@",
''' because GetInsertCommand derives column names from the parameters while the typed properties and
''' clauses use these constants.
''' </summary>
<ComVisible(False)> Public Class ColumnNames

Public Const Num_phs As String = "Num_phs"
Public Const Empresa_phs As String = "Empresa_phs"
Public Const Obra_phs As String = "Obra_phs"
Public Const NumPat_phs As String = "NumPat_phs"
Public Const Item_phs As String = "Item_phs"
Public Const Contrato_phs As String = "Contrato_phs"
Public Const Produto_phs As String = "Produto_phs"
Public Const Serv_phs As String = "Serv_phs"
Public Const Data_phs As String = "Data_phs"
Public Const Horas_phs As String = "Horas_phs"

End Class
#End Region	

''' <summary>
''' QuerySource must be set here because every SQL statement and clause registration in the class
''' reads it.
''' </summary>
Public Sub New() 
MyBase.New()
Me.QuerySource = "PatrimonioHorasServ"

End Sub

   Public Overrides Sub AddNew()	
MyBase.AddNew()
End Sub

    ''' <summary>
    ''' Loads every row without a filter and returns the base LoadFromSql result.
    ''' </summary>
    Public Function LoadAll() As Boolean	
Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
End Function

''' <summary>
''' Loads the single row with the given key. The value goes into a parameter dictionary, the
''' declaration text is built from that dictionary, and the base primary-key WHERE clause is
''' appended before the same dictionary is passed to LoadFromSql.
''' </summary>
Public Overridable Function LoadByPrimaryKey(ByVal Num_phs as Integer) As Boolean
Dim params As ListDictionary = new ListDictionary()
Dim _whereClause As String = ""

        params.Add(_PatrimonioHorasServ.Parameters.Num_phs, Num_phs)
Dim parm as string = UAUADODBUtil.CriaDeclaracaoParametros(params)
parm = parm & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _whereClause
_whereClause = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(parm + _whereClause, params)
End Function


    ''' <summary>
    ''' Created on first call to ColumnNamesCOM and reused afterwards.
    ''' </summary>
    Private _PatrimonioHorasServColumnNames As PatrimonioHorasServColumnNames = Nothing
    Public Function ColumnNamesCOM() As PatrimonioHorasServColumnNames
        If Me._PatrimonioHorasServColumnNames Is Nothing Then
            Me._PatrimonioHorasServColumnNames = New PatrimonioHorasServColumnNames
        End If
        Return Me._PatrimonioHorasServColumnNames
    End Function


#Region "Propriedades do Objeto"

''' <summary>
''' The typed properties read and write the current row's field, located through GetField with the
''' cached Field and the column name. The base Get/Set helpers do the type conversion.
''' </summary>
Public Overridable Property Num_phs () As Integer
Get
Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_phs, ColumnNames.Num_phs))
End Get
Set(ByVal Value As Integer)
MyBase.SetInteger(MyBase.GetField(Me.fields.Num_phs, ColumnNames.Num_phs), Value)
End Set
End Property

Public Overridable Property Empresa_phs () As Short
Get
Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_phs, ColumnNames.Empresa_phs))
End Get
Set(ByVal Value As Short)
MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_phs, ColumnNames.Empresa_phs), Value)
End Set
End Property

Public Overridable Property Obra_phs () As String
Get
Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_phs, ColumnNames.Obra_phs))
End Get
Set(ByVal Value As String)
MyBase.SetString(MyBase.GetField(Me.fields.Obra_phs, ColumnNames.Obra_phs), Value)
End Set
End Property

Public Overridable Property NumPat_phs () As Integer
Get
Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumPat_phs, ColumnNames.NumPat_phs))
End Get
Set(ByVal Value As Integer)
MyBase.SetInteger(MyBase.GetField(Me.fields.NumPat_phs, ColumnNames.NumPat_phs), Value)
End Set
End Property

Public Overridable Property Item_phs () As String
Get
Return MyBase.GetString(MyBase.GetField(Me.fields.Item_phs, ColumnNames.Item_phs))
End Get
Set(ByVal Value As String)
MyBase.SetString(MyBase.GetField(Me.fields.Item_phs, ColumnNames.Item_phs), Value)
End Set
End Property

Public Overridable Property Contrato_phs () As Integer
Get
Return MyBase.GetInteger(MyBase.GetField(Me.fields.Contrato_phs, ColumnNames.Contrato_phs))
End Get
Set(ByVal Value As Integer)
MyBase.SetInteger(MyBase.GetField(Me.fields.Contrato_phs, ColumnNames.Contrato_phs), Value)
End Set
End Property

Public Overridable Property Produto_phs () As Integer
Get
Return MyBase.GetInteger(MyBase.GetField(Me.fields.Produto_phs, ColumnNames.Produto_phs))
End Get
Set(ByVal Value As Integer)
MyBase.SetInteger(MyBase.GetField(Me.fields.Produto_phs, ColumnNames.Produto_phs), Value)
End Set
End Property

Public Overridable Property Serv_phs () As String
Get
Return MyBase.GetString(MyBase.GetField(Me.fields.Serv_phs, ColumnNames.Serv_phs))
End Get
Set(ByVal Value As String)
MyBase.SetString(MyBase.GetField(Me.fields.Serv_phs, ColumnNames.Serv_phs), Value)
End Set
End Property

Public Overridable Property Data_phs () As Date
Get
Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Data_phs, ColumnNames.Data_phs))
End Get
Set(ByVal Value As Date)
MyBase.SetDateTime(MyBase.GetField(Me.fields.Data_phs, ColumnNames.Data_phs), Value)
End Set
End Property

Public Overridable Property Horas_phs () As String
Get
Return MyBase.GetString(MyBase.GetField(Me.fields.Horas_phs, ColumnNames.Horas_phs))
End Get
Set(ByVal Value As String)
MyBase.SetString(MyBase.GetField(Me.fields.Horas_phs, ColumnNames.Horas_phs), Value)
End Set
End Property

''' <summary>
''' String twins of the typed properties. A NULL column reads as String.Empty, and setting
''' String.Empty stores NULL, so an empty value round-trips. Any other text is parsed and assigned
''' through the typed property: setting "42" stores 42, while setting "" clears the column.
''' </summary>
Public Overridable Property s_Num_phs () As String
	Get
If MyBase.IsColumnNull(ColumnNames.Num_phs) Then
	Return String.Empty
Else
	Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_phs, ColumnNames.Num_phs))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	MyBase.SetColumnNull(ColumnNames.Num_phs)
Else
	Me.Num_phs = MyBase.SetIntegerAsString(Value)
End If  			
End Set
End Property

''' <summary>
''' Same empty-to-NULL rule, parsed as Short. Text outside the Short range depends on what
''' SetShortAsString does with it.
''' </summary>
Public Overridable Property s_Empresa_phs () As String
	Get
If MyBase.IsColumnNull(ColumnNames.Empresa_phs) Then
	Return String.Empty
Else
	Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_phs, ColumnNames.Empresa_phs))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	MyBase.SetColumnNull(ColumnNames.Empresa_phs)
Else
	Me.Empresa_phs = MyBase.SetShortAsString(Value)
End If  			
End Set
End Property

''' <summary>
''' For string columns, an empty string can never be stored as such: it always becomes NULL.
''' </summary>
Public Overridable Property s_Obra_phs () As String
	Get
If MyBase.IsColumnNull(ColumnNames.Obra_phs) Then
	Return String.Empty
Else
	Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_phs, ColumnNames.Obra_phs))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	MyBase.SetColumnNull(ColumnNames.Obra_phs)
Else
	Me.Obra_phs = MyBase.SetStringAsString(Value)
End If  			
End Set
End Property

Public Overridable Property s_NumPat_phs () As String
	Get
If MyBase.IsColumnNull(ColumnNames.NumPat_phs) Then
	Return String.Empty
Else
	Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumPat_phs, ColumnNames.NumPat_phs))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	MyBase.SetColumnNull(ColumnNames.NumPat_phs)
Else
	Me.NumPat_phs = MyBase.SetIntegerAsString(Value)
End If  			
End Set
End Property

Public Overridable Property s_Item_phs () As String
	Get
If MyBase.IsColumnNull(ColumnNames.Item_phs) Then
	Return String.Empty
Else
	Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Item_phs, ColumnNames.Item_phs))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	MyBase.SetColumnNull(ColumnNames.Item_phs)
Else
	Me.Item_phs = MyBase.SetStringAsString(Value)
End If  			
End Set
End Property

Public Overridable Property s_Contrato_phs () As String
	Get
If MyBase.IsColumnNull(ColumnNames.Contrato_phs) Then
	Return String.Empty
Else
	Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Contrato_phs, ColumnNames.Contrato_phs))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	MyBase.SetColumnNull(ColumnNames.Contrato_phs)
Else
	Me.Contrato_phs = MyBase.SetIntegerAsString(Value)
End If  			
End Set
End Property

Public Overridable Property s_Produto_phs () As String
	Get
If MyBase.IsColumnNull(ColumnNames.Produto_phs) Then
	Return String.Empty
Else
	Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Produto_phs, ColumnNames.Produto_phs))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	MyBase.SetColumnNull(ColumnNames.Produto_phs)
Else
	Me.Produto_phs = MyBase.SetIntegerAsString(Value)
End If  			
End Set
End Property

Public Overridable Property s_Serv_phs () As String
	Get
If MyBase.IsColumnNull(ColumnNames.Serv_phs) Then
	Return String.Empty
Else
	Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Serv_phs, ColumnNames.Serv_phs))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	MyBase.SetColumnNull(ColumnNames.Serv_phs)
Else
	Me.Serv_phs = MyBase.SetStringAsString(Value)
End If  			
End Set
End Property

''' <summary>
''' Date text is parsed by SetDateTimeAsString; an empty string stores NULL rather than any default
''' date.
''' </summary>
Public Overridable Property s_Data_phs () As String
	Get
If MyBase.IsColumnNull(ColumnNames.Data_phs) Then
	Return String.Empty
Else
	Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Data_phs, ColumnNames.Data_phs))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	MyBase.SetColumnNull(ColumnNames.Data_phs)
Else
	Me.Data_phs = MyBase.SetDateTimeAsString(Value)
End If  			
End Set
End Property

Public Overridable Property s_Horas_phs () As String
	Get
If MyBase.IsColumnNull(ColumnNames.Horas_phs) Then
	Return String.Empty
Else
	Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Horas_phs, ColumnNames.Horas_phs))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	MyBase.SetColumnNull(ColumnNames.Horas_phs)
Else
	Me.Horas_phs = MyBase.SetStringAsString(Value)
End If  			
End Set
End Property


#End Region	

#Region "Where Clause"

    ''' <summary>
    ''' Created on first access and bound to this entity, so all conditions built through Where land
    ''' in this entity's Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If
    
            Return Me._whereClause
        End Get
    End Property
    
    Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"        
''' <summary>
''' Lazily created on first access, like Where, and bound to this entity.
''' </summary>
Public ReadOnly Property Aggregate As AggregateClause
Get
If Me._aggregateClause Is Nothing Then
	_aggregateClause = New AggregateClause(Me)
End If

Return Me._aggregateClause
End Get
End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region	


#Region "JoinClause"

    ''' <summary>
    ''' Wraps one JoinParameter taken from the joins proxy. JoinsProxy.Item builds a new JoinClause
    ''' on every read, so the per-column cache below lasts only for one instance. The conditions
    ''' themselves live in the JoinParameter, and a new instance finds them again by key.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        Private _joinparameter As JoinParameter

        Private _tearOff As TearOffJoinParameter
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the result set of the query.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName as String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears both the parameter's conditions and this instance's cached ones. Otherwise the
        ''' properties below would keep returning conditions that are no longer part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_phs_J = Nothing
            _Empresa_phs_J = Nothing
            _Obra_phs_J = Nothing
            _NumPat_phs_J = Nothing
            _Item_phs_J = Nothing
            _Contrato_phs_J = Nothing
            _Produto_phs_J = Nothing
            _Serv_phs_J = Nothing
            _Data_phs_J = Nothing
            _Horas_phs_J = Nothing
        End Sub

        Public Function AddJoinCondition(FromJoinClause As _PatrimonioHorasServ.JoinClause _
                                ,ColumnParameter As UAUADODB.Parameter _
                                ,Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
Dim j As JoinCondition

Dim column As String 
If FromJoinClause Is Nothing Then
	column = ColumnParameter.Name.Replace("@","")
Else
	column = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
End If

If _joinparameter.JoinConditions.ContainsKey(column) Then
                j = _joinparameter.JoinConditions(column)
            Else
                ' A new condition is created with Nothing as its last argument, where the tear-off
                ' properties pass "PatrimonioHorasServ".
                j = New JoinCondition(column, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(j)
	        End If
       
            Return j
        End Function

        ''' <summary>
        ''' Get-or-create properties keyed by bare column name. Unlike the where tear-off, repeated
        ''' reads here return the existing condition instead of adding a duplicate.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

	        Public ReadOnly Property Num_phs() As JoinCondition 
        	    Get
	    Dim j As JoinCondition
	    
	    ' The key is the bare column name, such as "Num_phs". AddJoinCondition uses the same key
	    ' when FromJoinClause is Nothing, so the two paths share one condition for that column.
	    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_phs) Then
		    j = Me._clause.JoinConditions(ColumnNames.Num_phs)
	    Else
		    ' Starts as an Equal condition and names this table as its last argument.
		    j = New JoinCondition(ColumnNames.Num_phs, Parameters.Num_phs, "", WhereParameter.Operand.Equal, False, Nothing, "PatrimonioHorasServ")
		    Me._clause.AddJoinCondition(j)
	    End If
       
                    Return j
        	    End Get
            End Property

	        Public ReadOnly Property Empresa_phs() As JoinCondition 
        	    Get
	    Dim j As JoinCondition
	    
	    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_phs) Then
		    j = Me._clause.JoinConditions(ColumnNames.Empresa_phs)
	    Else
		    j = New JoinCondition(ColumnNames.Empresa_phs, Parameters.Empresa_phs, "", WhereParameter.Operand.Equal, False, Nothing, "PatrimonioHorasServ")
		    Me._clause.AddJoinCondition(j)
	    End If
       
                    Return j
        	    End Get
            End Property

	        Public ReadOnly Property Obra_phs() As JoinCondition 
        	    Get
	    Dim j As JoinCondition
	    
	    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_phs) Then
		    j = Me._clause.JoinConditions(ColumnNames.Obra_phs)
	    Else
		    j = New JoinCondition(ColumnNames.Obra_phs, Parameters.Obra_phs, "", WhereParameter.Operand.Equal, False, Nothing, "PatrimonioHorasServ")
		    Me._clause.AddJoinCondition(j)
	    End If
       
                    Return j
        	    End Get
            End Property

	        Public ReadOnly Property NumPat_phs() As JoinCondition 
        	    Get
	    Dim j As JoinCondition
	    
	    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPat_phs) Then
		    j = Me._clause.JoinConditions(ColumnNames.NumPat_phs)
	    Else
		    j = New JoinCondition(ColumnNames.NumPat_phs, Parameters.NumPat_phs, "", WhereParameter.Operand.Equal, False, Nothing, "PatrimonioHorasServ")
		    Me._clause.AddJoinCondition(j)
	    End If
       
                    Return j
        	    End Get
            End Property

	        Public ReadOnly Property Item_phs() As JoinCondition 
        	    Get
	    Dim j As JoinCondition
	    
	    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_phs) Then
		    j = Me._clause.JoinConditions(ColumnNames.Item_phs)
	    Else
		    j = New JoinCondition(ColumnNames.Item_phs, Parameters.Item_phs, "", WhereParameter.Operand.Equal, False, Nothing, "PatrimonioHorasServ")
		    Me._clause.AddJoinCondition(j)
	    End If
       
                    Return j
        	    End Get
            End Property

	        Public ReadOnly Property Contrato_phs() As JoinCondition 
        	    Get
	    Dim j As JoinCondition
	    
	    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_phs) Then
		    j = Me._clause.JoinConditions(ColumnNames.Contrato_phs)
	    Else
		    j = New JoinCondition(ColumnNames.Contrato_phs, Parameters.Contrato_phs, "", WhereParameter.Operand.Equal, False, Nothing, "PatrimonioHorasServ")
		    Me._clause.AddJoinCondition(j)
	    End If
       
                    Return j
        	    End Get
            End Property

	        Public ReadOnly Property Produto_phs() As JoinCondition 
        	    Get
	    Dim j As JoinCondition
	    
	    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Produto_phs) Then
		    j = Me._clause.JoinConditions(ColumnNames.Produto_phs)
	    Else
		    j = New JoinCondition(ColumnNames.Produto_phs, Parameters.Produto_phs, "", WhereParameter.Operand.Equal, False, Nothing, "PatrimonioHorasServ")
		    Me._clause.AddJoinCondition(j)
	    End If
       
                    Return j
        	    End Get
            End Property

	        Public ReadOnly Property Serv_phs() As JoinCondition 
        	    Get
	    Dim j As JoinCondition
	    
	    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Serv_phs) Then
		    j = Me._clause.JoinConditions(ColumnNames.Serv_phs)
	    Else
		    j = New JoinCondition(ColumnNames.Serv_phs, Parameters.Serv_phs, "", WhereParameter.Operand.Equal, False, Nothing, "PatrimonioHorasServ")
		    Me._clause.AddJoinCondition(j)
	    End If
       
                    Return j
        	    End Get
            End Property

	        Public ReadOnly Property Data_phs() As JoinCondition 
        	    Get
	    Dim j As JoinCondition
	    
	    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Data_phs) Then
		    j = Me._clause.JoinConditions(ColumnNames.Data_phs)
	    Else
		    j = New JoinCondition(ColumnNames.Data_phs, Parameters.Data_phs, "", WhereParameter.Operand.Equal, False, Nothing, "PatrimonioHorasServ")
		    Me._clause.AddJoinCondition(j)
	    End If
       
                    Return j
        	    End Get
            End Property

	        Public ReadOnly Property Horas_phs() As JoinCondition 
        	    Get
	    Dim j As JoinCondition
	    
	    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Horas_phs) Then
		    j = Me._clause.JoinConditions(ColumnNames.Horas_phs)
	    Else
		    j = New JoinCondition(ColumnNames.Horas_phs, Parameters.Horas_phs, "", WhereParameter.Operand.Equal, False, Nothing, "PatrimonioHorasServ")
		    Me._clause.AddJoinCondition(j)
	    End If
       
                    Return j
        	    End Get
            End Property


            Private _clause as JoinParameter
        End Class


    	''' <summary>
    	''' Caches the condition for this JoinClause instance. Because the tear-off already
    	''' deduplicates by key, the cache only saves the dictionary lookup.
    	''' </summary>
    	Public ReadOnly Property Num_phs() As JoinCondition 
    	    Get
          If _Num_phs_J Is Nothing Then
           _Num_phs_J = TearOff.Num_phs
          End If

          Return _Num_phs_J
         End Get
        End Property

   		Public ReadOnly Property Empresa_phs() As JoinCondition 
    	    Get
          If _Empresa_phs_J Is Nothing Then
           _Empresa_phs_J = TearOff.Empresa_phs
          End If

          Return _Empresa_phs_J
         End Get
        End Property

   		Public ReadOnly Property Obra_phs() As JoinCondition 
    	    Get
          If _Obra_phs_J Is Nothing Then
           _Obra_phs_J = TearOff.Obra_phs
          End If

          Return _Obra_phs_J
         End Get
        End Property

   		Public ReadOnly Property NumPat_phs() As JoinCondition 
    	    Get
          If _NumPat_phs_J Is Nothing Then
           _NumPat_phs_J = TearOff.NumPat_phs
          End If

          Return _NumPat_phs_J
         End Get
        End Property

   		Public ReadOnly Property Item_phs() As JoinCondition 
    	    Get
          If _Item_phs_J Is Nothing Then
           _Item_phs_J = TearOff.Item_phs
          End If

          Return _Item_phs_J
         End Get
        End Property

   		Public ReadOnly Property Contrato_phs() As JoinCondition 
    	    Get
          If _Contrato_phs_J Is Nothing Then
           _Contrato_phs_J = TearOff.Contrato_phs
          End If

          Return _Contrato_phs_J
         End Get
        End Property

   		Public ReadOnly Property Produto_phs() As JoinCondition 
    	    Get
          If _Produto_phs_J Is Nothing Then
           _Produto_phs_J = TearOff.Produto_phs
          End If

          Return _Produto_phs_J
         End Get
        End Property

   		Public ReadOnly Property Serv_phs() As JoinCondition 
    	    Get
          If _Serv_phs_J Is Nothing Then
           _Serv_phs_J = TearOff.Serv_phs
          End If

          Return _Serv_phs_J
         End Get
        End Property

   		Public ReadOnly Property Data_phs() As JoinCondition 
    	    Get
          If _Data_phs_J Is Nothing Then
           _Data_phs_J = TearOff.Data_phs
          End If

          Return _Data_phs_J
         End Get
        End Property

   		Public ReadOnly Property Horas_phs() As JoinCondition 
    	    Get
          If _Horas_phs_J Is Nothing Then
           _Horas_phs_J = TearOff.Horas_phs
          End If

          Return _Horas_phs_J
         End Get
        End Property


        ''' <summary>
        ''' Nothing until first read or after ClearJoinConditions.
        ''' </summary>
        Private _Num_phs_J As JoinCondition = Nothing
		Private _Empresa_phs_J As JoinCondition = Nothing
		Private _Obra_phs_J As JoinCondition = Nothing
		Private _NumPat_phs_J As JoinCondition = Nothing
		Private _Item_phs_J As JoinCondition = Nothing
		Private _Contrato_phs_J As JoinCondition = Nothing
		Private _Produto_phs_J As JoinCondition = Nothing
		Private _Serv_phs_J As JoinCondition = Nothing
		Private _Data_phs_J As JoinCondition = Nothing
		Private _Horas_phs_J As JoinCondition = Nothing

    End Class


''' <summary>
''' Typed view over the query's join list, indexed by joined alias.
''' </summary>
<ComVisible(False)> Public Class JoinsProxy : Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                ' Returns Nothing for an unknown alias, so callers must check the result before
                ' use. A known alias yields a fresh JoinClause over the stored JoinParameter.
                If MyBase.Contains(JoinedAlias) Then
		Dim j As New _PatrimonioHorasServ.JoinClause(MyBase.Item(JoinedAlias))

                    Return j
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region

#Region "Structs"
    ''' <summary>
    ''' Per-column Field slots used by GetField. The auto-properties start as Nothing, and only the
    ''' base GetField code reads or fills them.
    ''' </summary>
    Private Class MyFields
    
    	Public Property Num_phs As UAUADODB.Field
    	Public Property Empresa_phs As UAUADODB.Field
    	Public Property Obra_phs As UAUADODB.Field
    	Public Property NumPat_phs As UAUADODB.Field
    	Public Property Item_phs As UAUADODB.Field
    	Public Property Contrato_phs As UAUADODB.Field
    	Public Property Produto_phs As UAUADODB.Field
    	Public Property Serv_phs As UAUADODB.Field
    	Public Property Data_phs As UAUADODB.Field
    	Public Property Horas_phs As UAUADODB.Field

    End Class

#End Region	

   End Class
