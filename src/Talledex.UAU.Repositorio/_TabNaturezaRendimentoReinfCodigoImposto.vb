' Maps one database table, named by QuerySource, to an entity built on SqlClientEntity, with typed
' and string-form properties over its four columns. Loading runs SELECT text through LoadFromSql,
' and the insert, update and delete commands are rebuilt from one shared parameter list, with the
' key pair CodigoTnrr_tnrci plus NumCimp_tnrci. The Where, Aggregate and Joins helpers are created
' lazily and register conditions on the entity's Query object, so later queries see them until
' they are reset. The Info-based methods validate required fields before handing the object to the
' base class, and Delete also removes the matching loaded row from the current view.
Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


Public MustInherit Class _TabNaturezaRendimentoReinfCodigoImposto
    Inherits SqlClientEntity
        
    Public Sub New() 
        ' Every SQL string built in this class and every Where registration uses this table name,
        ' so it is set before any load or command.
        Me.QuerySource = "TabNaturezaRendimentoReinfCodigoImposto"
    End Sub

''' <summary>
''' Adds nothing to the base call, so a blank row is added without the checks that the Info overload
''' runs.
''' </summary>
Public Overrides Sub AddNew()
MyBase.AddNew()
End Sub

Public Function LoadAll() As Boolean

Dim parms As ListDictionary = Nothing

' Passes no parameters, so the statement is the bare SELECT over the whole table.
Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)

End Function


Public Overridable Function LoadByPrimaryKey(ByVal CodigoTnrr_tnrci As String, ByVal NumCimp_tnrci As Int32) As Boolean

' Parameter objects are the keys and the argument values are the values, so
' CriaDeclaracaoParametros sees code and number in that order.
Dim parms As ListDictionary = New ListDictionary()
Dim wherePrimaryKey As String = ""
parms.Add(_TabNaturezaRendimentoReinfCodigoImposto.Parameters.CodigoTnrr_tnrci, CodigoTnrr_tnrci)
parms.Add(_TabNaturezaRendimentoReinfCodigoImposto.Parameters.NumCimp_tnrci, NumCimp_tnrci)
Dim SQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

' The WHERE text is empty at this point; the real key condition comes from GetWherePrimaryKey and
' is appended on the return line.
SQL = SQL + "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey

wherePrimaryKey = Me.GetWherePrimaryKey()
Return MyBase.LoadFromSql(SQL + wherePrimaryKey, parms, CommandTypeEnum.adCmdText)

End Function

 ''' <summary>
 ''' Filled on the first call to ColumnNamesCOM and then reused.
 ''' </summary>
 Private aSa As TabNaturezaRendimentoReinfCodigoImpostoColumnNames

    ''' <summary>
    ''' Gives COM callers the column names through one lazily created instance, because the
    ''' constant-only ColumnNames class is hidden from COM.
    ''' </summary>
    Public Function ColumnNamesCOM() As TabNaturezaRendimentoReinfCodigoImpostoColumnNames

        If aSa Is Nothing Then

            aSa = New TabNaturezaRendimentoReinfCodigoImpostoColumnNames()

        End If

        Return aSa

    End Function

    ''' <summary>
    ''' Each property calls CriaADODBAParameter again on every access, passing the column name with
    ''' an @ prefix, the SQL type and a size; the size is 5 and 8 for the two VarChar columns and 0
    ''' for Int and DateTime.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters
 
  Public Shared ReadOnly Property CodigoTnrr_tnrci As Parameter
   Get
    Return UAUADODBUtil.CriaADODBAParameter("@CodigoTnrr_tnrci", SqlDbType.VarChar, 5)
		    End Get
  End Property
  Public Shared ReadOnly Property NumCimp_tnrci As Parameter
   Get
    Return UAUADODBUtil.CriaADODBAParameter("@NumCimp_tnrci", SqlDbType.Int, 0)
		    End Get
  End Property
  Public Shared ReadOnly Property DataCad_tnrci As Parameter
   Get
    Return UAUADODBUtil.CriaADODBAParameter("@DataCad_tnrci", SqlDbType.DateTime, 0)
		    End Get
  End Property
  Public Shared ReadOnly Property UsrCad_tnrci As Parameter
   Get
    Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_tnrci", SqlDbType.VarChar, 8)
		    End Get
  End Property
  
    End Class

    ''' <summary>
    ''' The ComClass attribute exposes these read-only names to COM, while the other nested classes
    ''' are marked ComVisible False.
    ''' </summary>
    <ComClass()> _
    Public Class TabNaturezaRendimentoReinfCodigoImpostoColumnNames

  Public ReadOnly Property CodigoTnrr_tnrci() As String
  	Get
  		Return ColumnNames.CodigoTnrr_tnrci
		    End Get
  End Property
  Public ReadOnly Property NumCimp_tnrci() As String
  	Get
  		Return ColumnNames.NumCimp_tnrci
		    End Get
  End Property
  Public ReadOnly Property DataCad_tnrci() As String
  	Get
  		Return ColumnNames.DataCad_tnrci
		    End Get
  End Property
  Public ReadOnly Property UsrCad_tnrci() As String
  	Get
  		Return ColumnNames.UsrCad_tnrci
		    End Get
  End Property
  
    End Class
    
    ''' <summary>
    ''' These constants name the columns in GetField, IsColumnNull, SetColumnNull, the Where and
    ''' Aggregate parameters and the join conditions, so renaming a column means changing it here.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
    
        Public Const CodigoTnrr_tnrci As String = "CodigoTnrr_tnrci"
        Public Const NumCimp_tnrci As String = "NumCimp_tnrci"
        Public Const DataCad_tnrci As String = "DataCad_tnrci"
        Public Const UsrCad_tnrci As String = "UsrCad_tnrci"

    End Class
    
''' <summary>
''' Holds one Field slot per column; each typed property passes its slot to GetField together with
''' the column name.
''' </summary>
Private class MyFields


Private _CodigoTnrr_tnrci As Field
Private _NumCimp_tnrci As Field
Private _DataCad_tnrci As Field
Private _UsrCad_tnrci As Field

Public Property CodigoTnrr_tnrci As Field
Get
Return _CodigoTnrr_tnrci
End Get
Set
_CodigoTnrr_tnrci = Value
End Set
End Property

Public Property NumCimp_tnrci As Field
Get
Return _NumCimp_tnrci
End Get
Set
_NumCimp_tnrci = Value
End Set
End Property

Public Property DataCad_tnrci As Field
Get
Return _DataCad_tnrci
End Get
Set
_DataCad_tnrci = Value
End Set
End Property

Public Property UsrCad_tnrci As Field
Get
Return _UsrCad_tnrci
End Get
Set
_UsrCad_tnrci = Value
End Set
End Property

End Class


    ''' <summary>
    ''' Created along with the entity and shared by all four typed properties.
    ''' </summary>
    Private fields As New MyFields()
Private _whereClause As WhereClause = Nothing
    
    ''' <summary>
    ''' Built on first access and kept, so conditions added through Where stay on this entity's
    ''' Query until WhereClauseReset runs.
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
    ''' Same lazy pattern as Where, but for aggregate parameters, which are cleared with
    ''' AggregateClauseReset.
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
    ''' Reads and writes go through the base GetString and SetString helpers on the current row.
    ''' </summary>
    Public Overridable Property CodigoTnrr_tnrci As String
        Get
            Return GetString(GetField(fields.CodigoTnrr_tnrci, ColumnNames.CodigoTnrr_tnrci))
        End Get
        Set
SetString(GetField(fields.CodigoTnrr_tnrci, ColumnNames.CodigoTnrr_tnrci), Value)
        End Set
    End Property

    ''' <summary>
    ''' The typed Int32 view of the key number; use s_NumCimp_tnrci when the column may be null.
    ''' </summary>
    Public Overridable Property NumCimp_tnrci As Int32
        Get
            Return GetInteger(GetField(fields.NumCimp_tnrci, ColumnNames.NumCimp_tnrci))
        End Get
        Set
SetInteger(GetField(fields.NumCimp_tnrci, ColumnNames.NumCimp_tnrci), Value)
        End Set
    End Property

    Public Overridable Property DataCad_tnrci As DateTime
        Get
            Return GetDateTime(GetField(fields.DataCad_tnrci, ColumnNames.DataCad_tnrci))
        End Get
        Set
SetDateTime(GetField(fields.DataCad_tnrci, ColumnNames.DataCad_tnrci), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_tnrci As String
        Get
            Return GetString(GetField(fields.UsrCad_tnrci, ColumnNames.UsrCad_tnrci))
        End Get
        Set
SetString(GetField(fields.UsrCad_tnrci, ColumnNames.UsrCad_tnrci), Value)
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties map null and the empty string onto each other: setting "" calls
    ''' SetColumnNull, and reading a null column returns "". For example, s_UsrCad_tnrci = ""
    ''' followed by a read gives "", and UsrCad_tnrci is null in the row, so an empty string cannot
    ''' be stored through these properties.
    ''' </summary>
    Public Overridable Property s_CodigoTnrr_tnrci As String
        Get
If Me.IsColumnNull(ColumnNames.CodigoTnrr_tnrci) Then
	Return String.Empty
Else
	Return GetStringAsString(GetField(fields.CodigoTnrr_tnrci, ColumnNames.CodigoTnrr_tnrci))
End If
End Get
Set
If String.Empty = Value Then
	Me.SetColumnNull(ColumnNames.CodigoTnrr_tnrci)
Else
	Me.CodigoTnrr_tnrci = SetStringAsString(Value)
End If
        End Set
    End Property        

    ''' <summary>
    ''' A non-empty value is converted by SetIntegerAsString and then written through the typed
    ''' NumCimp_tnrci property.
    ''' </summary>
    Public Overridable Property s_NumCimp_tnrci As String
        Get
If Me.IsColumnNull(ColumnNames.NumCimp_tnrci) Then
	Return String.Empty
Else
	Return GetIntegerAsString(GetField(fields.NumCimp_tnrci, ColumnNames.NumCimp_tnrci))
End If
End Get
Set
If String.Empty = Value Then
	Me.SetColumnNull(ColumnNames.NumCimp_tnrci)
Else
	Me.NumCimp_tnrci = SetIntegerAsString(Value)
End If
        End Set
    End Property        

    ''' <summary>
    ''' Text goes through GetDateTimeAsString and SetDateTimeAsString, so the format follows those
    ''' base helpers.
    ''' </summary>
    Public Overridable Property s_DataCad_tnrci As String
        Get
If Me.IsColumnNull(ColumnNames.DataCad_tnrci) Then
	Return String.Empty
Else
	Return GetDateTimeAsString(GetField(fields.DataCad_tnrci, ColumnNames.DataCad_tnrci))
End If
End Get
Set
If String.Empty = Value Then
	Me.SetColumnNull(ColumnNames.DataCad_tnrci)
Else
	Me.DataCad_tnrci = SetDateTimeAsString(Value)
End If
        End Set
    End Property        

    Public Overridable Property s_UsrCad_tnrci As String
        Get
If Me.IsColumnNull(ColumnNames.UsrCad_tnrci) Then
	Return String.Empty
Else
	Return GetStringAsString(GetField(fields.UsrCad_tnrci, ColumnNames.UsrCad_tnrci))
End If
End Get
Set
If String.Empty = Value Then
	Me.SetColumnNull(ColumnNames.UsrCad_tnrci)
Else
	Me.UsrCad_tnrci = SetStringAsString(Value)
End If
        End Set
    End Property        

    ''' <summary>
    ''' Wraps the owning entity so that every parameter it creates registers on that entity's Query
    ''' under its QuerySource.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Created once per WhereClause, so every column property here shares the same TearOff.
        ''' </summary>
        Public ReadOnly Property [TearOff]() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Caches the first WhereParameter, so reading Where.CodigoTnrr_tnrci twice returns one
        ''' condition that was registered once. Use TearOff directly to add a second condition on
        ''' the same column.
        ''' </summary>
        Public ReadOnly Property CodigoTnrr_tnrci() As WhereParameter
            Get
                If _CodigoTnrr_tnrci_W Is Nothing Then
                    _CodigoTnrr_tnrci_W = TearOff.CodigoTnrr_tnrci
                End If
                Return _CodigoTnrr_tnrci_W
            End Get
        End Property

        Private _CodigoTnrr_tnrci_W As WhereParameter = Nothing
        Public ReadOnly Property NumCimp_tnrci() As WhereParameter
            Get
                If _NumCimp_tnrci_W Is Nothing Then
                    _NumCimp_tnrci_W = TearOff.NumCimp_tnrci
                End If
                Return _NumCimp_tnrci_W
            End Get
        End Property

        Private _NumCimp_tnrci_W As WhereParameter = Nothing
        Public ReadOnly Property DataCad_tnrci() As WhereParameter
            Get
                If _DataCad_tnrci_W Is Nothing Then
                    _DataCad_tnrci_W = TearOff.DataCad_tnrci
                End If
                Return _DataCad_tnrci_W
            End Get
        End Property

        Private _DataCad_tnrci_W As WhereParameter = Nothing
        Public ReadOnly Property UsrCad_tnrci() As WhereParameter
            Get
                If _UsrCad_tnrci_W Is Nothing Then
                    _UsrCad_tnrci_W = TearOff.UsrCad_tnrci
                End If
                Return _UsrCad_tnrci_W
            End Get
        End Property

        Private _UsrCad_tnrci_W As WhereParameter = Nothing
        ''' <summary>
        ''' Both steps are needed: clearing only the cached fields would leave the old conditions in
        ''' the Query, and flushing only would keep handing out parameters the Query no longer
        ''' holds.
        ''' </summary>
        Public Sub WhereClauseReset()

        _CodigoTnrr_tnrci_W = Nothing
        _NumCimp_tnrci_W = Nothing
        _DataCad_tnrci_W = Nothing
        _UsrCad_tnrci_W = Nothing
Me._entity.Query.FlushWhereParameters()
        
        End Sub
        
        Private _entity As BusinessEntity

<System.Runtime.InteropServices.ComVisible(False)> _
Public Class TearOffWhereParameter
        Public Sub New(ByVal clause As WhereClause)
            Me._clause = clause
        End Sub

        ''' <summary>
        ''' Each access builds a new equality WhereParameter and registers it at once, so reading
        ''' TearOff.CodigoTnrr_tnrci twice adds two conditions on the same column.
        ''' </summary>
        Public ReadOnly Property CodigoTnrr_tnrci() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoTnrr_tnrci, _TabNaturezaRendimentoReinfCodigoImposto.Parameters.CodigoTnrr_tnrci, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Uses the same pattern as the code condition, with the Int parameter definition for the
        ''' key number.
        ''' </summary>
        Public ReadOnly Property NumCimp_tnrci() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCimp_tnrci, _TabNaturezaRendimentoReinfCodigoImposto.Parameters.NumCimp_tnrci, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataCad_tnrci() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_tnrci, _TabNaturezaRendimentoReinfCodigoImposto.Parameters.DataCad_tnrci, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrCad_tnrci() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_tnrci, _TabNaturezaRendimentoReinfCodigoImposto.Parameters.UsrCad_tnrci, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


Private _clause as WhereClause
End Class

    End Class
    
    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters: the column properties cache their first
    ''' parameter, and TearOff registers a new one on every access.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Created once per AggregateClause and shared by all four cached column properties.
        ''' </summary>
        Public ReadOnly Property [TearOff]() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first access registers the parameter through TearOff, and later accesses return that
        ''' same parameter.
        ''' </summary>
        Public ReadOnly Property CodigoTnrr_tnrci() As AggregateParameter
            Get
                If _CodigoTnrr_tnrci_W Is Nothing Then
                    _CodigoTnrr_tnrci_W = TearOff.CodigoTnrr_tnrci
                End If
                Return _CodigoTnrr_tnrci_W
            End Get
        End Property

        Private _CodigoTnrr_tnrci_W As AggregateParameter = Nothing
        Public ReadOnly Property NumCimp_tnrci() As AggregateParameter
            Get
                If _NumCimp_tnrci_W Is Nothing Then
                    _NumCimp_tnrci_W = TearOff.NumCimp_tnrci
                End If
                Return _NumCimp_tnrci_W
            End Get
        End Property

        Private _NumCimp_tnrci_W As AggregateParameter = Nothing
        Public ReadOnly Property DataCad_tnrci() As AggregateParameter
            Get
                If _DataCad_tnrci_W Is Nothing Then
                    _DataCad_tnrci_W = TearOff.DataCad_tnrci
                End If
                Return _DataCad_tnrci_W
            End Get
        End Property

        Private _DataCad_tnrci_W As AggregateParameter = Nothing
        Public ReadOnly Property UsrCad_tnrci() As AggregateParameter
            Get
                If _UsrCad_tnrci_W Is Nothing Then
                    _UsrCad_tnrci_W = TearOff.UsrCad_tnrci
                End If
                Return _UsrCad_tnrci_W
            End Get
        End Property

        Private _UsrCad_tnrci_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Drops the cached parameters and flushes the Query's aggregate list, so the next access
        ''' registers fresh ones.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _CodigoTnrr_tnrci_W = Nothing
        _NumCimp_tnrci_W = Nothing
        _DataCad_tnrci_W = Nothing
        _UsrCad_tnrci_W = Nothing
Me._entity.Query.FlushAggregateParameters()
        
        End Sub
        
        Private _entity As BusinessEntity

<System.Runtime.InteropServices.ComVisible(False)> _
Public Class TearOffAggregateParameter
        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub

        ''' <summary>
        ''' No QuerySource is passed here, unlike the Where registrations.
        ''' </summary>
        Public ReadOnly Property CodigoTnrr_tnrci() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoTnrr_tnrci, _TabNaturezaRendimentoReinfCodigoImposto.Parameters.CodigoTnrr_tnrci)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Each read adds another aggregate parameter to the Query.
        ''' </summary>
        Public ReadOnly Property NumCimp_tnrci() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCimp_tnrci, _TabNaturezaRendimentoReinfCodigoImposto.Parameters.NumCimp_tnrci)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataCad_tnrci() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_tnrci, _TabNaturezaRendimentoReinfCodigoImposto.Parameters.DataCad_tnrci)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrCad_tnrci() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_tnrci, _TabNaturezaRendimentoReinfCodigoImposto.Parameters.UsrCad_tnrci)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


Private _clause as AggregateClause
End Class

    End Class

''' <summary>
''' Builds a positional INSERT from the shared parameter list. With the four parameters the columns
''' become "[CodigoTnrr_tnrci],[NumCimp_tnrci],[DataCad_tnrci],[UsrCad_tnrci]" and the values
''' "?,?,?,?"; the final comma is dropped by ToString(0, Length - 1).
''' </summary>
Protected Overrides Function GetInsertCommand() As Command

Dim cmd as Command = new CommandClass()

Dim columns As StringBuilder = new StringBuilder()
Dim values As StringBuilder = new StringBuilder()
cmd.CommandType = CommandTypeEnum.adCmdText 'adCmdText
Me.CreateParameters(cmd)

Dim p As Parameter

' The placeholders are positional, so they follow the order that CreateParameters appends in, and
' the column list is built in the same loop to keep the two lists aligned.
For Each p In cmd.Parameters
columns.Append("[")
columns.Append(p.Name.Replace("@",""))
columns.Append("],")
values.Append("?,")
Next

cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
  Me.QuerySource, _
  columns.ToString(0, columns.Length - 1), _
  values.ToString(0, values.Length - 1))

Return cmd

End Function

''' <summary>
''' Uses the same four parameters as the insert, and GetSQLUpdate builds the statement text from
''' that collection.
''' </summary>
Protected Overrides Function GetUpdateCommand() As Command


Dim cmd as Command = new CommandClass()
cmd.CommandType = CommandTypeEnum.adCmdText
Me.CreateParameters(cmd)


cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

Return cmd

End Function

''' <summary>
''' Only the two key parameters are appended, in the same code-then-number order as LoadByPrimaryKey
''' and GetPrimaryKeyFields.
''' </summary>
Protected Overrides Function GetDeleteCommand() As Command

Dim whereSql As StringBuilder = New StringBuilder()
Dim cmd as Command = new CommandClass()
cmd.CommandType = CommandTypeEnum.adCmdText
cmd.Parameters.Append(_TabNaturezaRendimentoReinfCodigoImposto.Parameters.CodigoTnrr_tnrci)
cmd.Parameters.Append(_TabNaturezaRendimentoReinfCodigoImposto.Parameters.NumCimp_tnrci)

' Starts the command text with the output of CriaDeclaracaoParametros for these parameters, and
' the DELETE statement is appended after it.
cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

Return cmd

End Function

''' <summary>
''' This one place fixes the column order for both the insert and update commands; adding a column
''' means adding its parameter here as well as to the Parameters class.
''' </summary>
Private Sub CreateParameters(ByVal cmd As Command)

cmd.Parameters.Append(_TabNaturezaRendimentoReinfCodigoImposto.Parameters.CodigoTnrr_tnrci)
cmd.Parameters.Append(_TabNaturezaRendimentoReinfCodigoImposto.Parameters.NumCimp_tnrci)
cmd.Parameters.Append(_TabNaturezaRendimentoReinfCodigoImposto.Parameters.DataCad_tnrci)
cmd.Parameters.Append(_TabNaturezaRendimentoReinfCodigoImposto.Parameters.UsrCad_tnrci)

End Sub

''' <summary>
''' Lists the same two key columns, in the same order, as the delete and load-by-key parameters.
''' </summary>
Protected Overrides Function GetPrimaryKeyFields() As String()

Return New String() {"CodigoTnrr_tnrci", "NumCimp_tnrci"}
		
End Function

''' <summary>
''' Positions the cursor by walking from the first row, so the cost grows with Index. Index
''' is zero-based: Index 2 rewinds and calls MoveNext twice, landing on the third row. Index
''' at or past RowCount walks every row and leaves the cursor on the last row. Zero or a
''' negative Index stays on the first row.
''' </summary>
Public Sub Item(Index As Int32)

Dim i As Int32

If Index >= Me.RowCount Then

Me.Rewind()
' The loop runs RowCount - 1 times. With RowCount 5 it makes 4 moves and lands on the fifth row;
' with RowCount 0 or 1 it does not run, and the cursor stays where Rewind left it.
For i = 0 To Me.RowCount - 2

	Me.MoveNext()

Next

ElseIf Index <= 0 Then

Me.Rewind()

Else

Me.Rewind()

' The loop runs from 0 to Index - 1, which is Index moves; for Index 3 that is moves 0, 1 and 2,
' landing on the fourth row.
Dim num As Int32 = (Index - 1)
For i = 0 To num

	Me.MoveNext()

Next

End If

End Sub

    ''' <summary>
    ''' On first access it creates the proxy and hands it to Query.SetJoins once; later accesses
    ''' return the same proxy, so joins added through it reach the Query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

Private _joins As JoinsProxy = Nothing

<System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause
        ''' <summary>
        ''' Wraps an existing JoinParameter. JoinsProxy creates a new wrapper on each lookup, so the
        ''' cached _J fields last only as long as this wrapper.
        ''' </summary>
        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Created lazily over the same JoinParameter, so conditions made through TearOff land in
        ''' that parameter's JoinConditions.
        ''' </summary>
        Public ReadOnly Property [TearOff]() As TearOffJoinParameter
            Get

                If _tearOff Is Nothing Then

                    _tearOff = new TearOffJoinParameter(_joinparameter)

                End If

                Return _tearOff

            End Get
        End Property

        Public Sub AddResultColumn(ColumnName as String)

            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()

            _joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Clears the shared dictionary and the cached fields together, so no property keeps
        ''' returning a condition that is no longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            _joinparameter.JoinConditions.Clear()
            _CodigoTnrr_tnrci_J = Nothing
            _NumCimp_tnrci_J = Nothing
            _DataCad_tnrci_J = Nothing
            _UsrCad_tnrci_J = Nothing

        End Sub

        Public Function AddJoinCondition(
            FromJoinClause As JoinClause,
            ColumnParameter as Parameter,
            Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim jc As JoinCondition 
            Dim columnName As String

            If FromJoinClause Is Nothing Then

                columnName = ColumnParameter.Name.Replace("@","")

            Else

                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"

            End If

            ' An existing key returns the stored condition unchanged, so the Operand argument only
            ' applies when a condition is created here.
            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                jc = _joinparameter.JoinConditions(columnName)
            Else
                jc = new JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If

            Return jc

        End Function

        ''' <summary>
        ''' Caches the condition from TearOff; TearOff itself also returns any stored condition for
        ''' this column.
        ''' </summary>
        Public ReadOnly Property CodigoTnrr_tnrci() As JoinCondition
            Get
                If _CodigoTnrr_tnrci_J Is Nothing Then
                    _CodigoTnrr_tnrci_J = TearOff.CodigoTnrr_tnrci
                End If
                Return _CodigoTnrr_tnrci_J
            End Get
        End Property

        Private _CodigoTnrr_tnrci_J As JoinCondition = Nothing

        Public ReadOnly Property NumCimp_tnrci() As JoinCondition
            Get
                If _NumCimp_tnrci_J Is Nothing Then
                    _NumCimp_tnrci_J = TearOff.NumCimp_tnrci
                End If
                Return _NumCimp_tnrci_J
            End Get
        End Property

        Private _NumCimp_tnrci_J As JoinCondition = Nothing

        Public ReadOnly Property DataCad_tnrci() As JoinCondition
            Get
                If _DataCad_tnrci_J Is Nothing Then
                    _DataCad_tnrci_J = TearOff.DataCad_tnrci
                End If
                Return _DataCad_tnrci_J
            End Get
        End Property

        Private _DataCad_tnrci_J As JoinCondition = Nothing

        Public ReadOnly Property UsrCad_tnrci() As JoinCondition
            Get
                If _UsrCad_tnrci_J Is Nothing Then
                    _UsrCad_tnrci_J = TearOff.UsrCad_tnrci
                End If
                Return _UsrCad_tnrci_J
            End Get
        End Property

        Private _UsrCad_tnrci_J As JoinCondition = Nothing

<System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub
    
            ''' <summary>
            ''' Looks the condition up by the bare column name before creating one, so repeated
            ''' reads return one condition. The new condition is an equality tagged with this
            ''' entity's table name.
            ''' </summary>
            Public ReadOnly Property CodigoTnrr_tnrci() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodigoTnrr_tnrci) Then
                        where = Me._clause.JoinConditions(ColumnNames.CodigoTnrr_tnrci)
                    Else
                        where = New JoinCondition(ColumnNames.CodigoTnrr_tnrci, _TabNaturezaRendimentoReinfCodigoImposto.Parameters.CodigoTnrr_tnrci, "", WhereParameter.Operand.Equal, False, Nothing, "TabNaturezaRendimentoReinfCodigoImposto")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Uses the same lookup-or-create pattern as the code column, so a qualified key added
            ''' through AddJoinCondition does not match here.
            ''' </summary>
            Public ReadOnly Property NumCimp_tnrci() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCimp_tnrci) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumCimp_tnrci)
                    Else
                        where = New JoinCondition(ColumnNames.NumCimp_tnrci, _TabNaturezaRendimentoReinfCodigoImposto.Parameters.NumCimp_tnrci, "", WhereParameter.Operand.Equal, False, Nothing, "TabNaturezaRendimentoReinfCodigoImposto")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_tnrci() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_tnrci) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataCad_tnrci)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_tnrci, _TabNaturezaRendimentoReinfCodigoImposto.Parameters.DataCad_tnrci, "", WhereParameter.Operand.Equal, False, Nothing, "TabNaturezaRendimentoReinfCodigoImposto")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_tnrci() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_tnrci) Then
                        where = Me._clause.JoinConditions(ColumnNames.UsrCad_tnrci)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_tnrci, _TabNaturezaRendimentoReinfCodigoImposto.Parameters.UsrCad_tnrci, "", WhereParameter.Operand.Equal, False, Nothing, "TabNaturezaRendimentoReinfCodigoImposto")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Private _clause as Talledex.UAU.DAL.JoinParameter
        End Class

        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
    End Class

''' <summary>
''' Exposes the joins list by alias, for use through the entity's Joins property.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias; otherwise it returns a new JoinClause around the
        ''' stored JoinParameter on every call.
        ''' </summary>
        Public Overloads Default ReadOnly Property Item( JoinedAlias As String ) As JoinClause
            Get
                If( MyBase.Contains( JoinedAlias )) Then
                    Return new JoinClause( MyBase.Item(JoinedAlias))
                Else
		Return Nothing   
                End If
            End Get
        End Property

End Class

    ''' <summary>
    ''' Only runs the not-null check; the Catch rethrows with Throw alone, so the original exception
    ''' and stack reach the caller.
    ''' </summary>
    Private Sub ValidaDados(objTabNaturezaRendimentoReinfCodigoImpostoInfo As TabNaturezaRendimentoReinfCodigoImpostoInfo)

        Try

            ValidaDadosNotNull(objTabNaturezaRendimentoReinfCodigoImpostoInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Called by both Delete overloads with the key pair before any delete work begins.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal CodigoTnrr_tnrci As String, ByVal NumCimp_tnrci As Int32)

    End Sub

    ''' <summary>
    ''' Collects the names of required fields that are missing into one comma-terminated list, for
    ''' example "CodigoTnrr_tnrci,UsrCad_tnrci," when the code and user are both Nothing.
    ''' NumCimp_tnrci is not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objTabNaturezaRendimentoReinfCodigoImpostoInfo As TabNaturezaRendimentoReinfCodigoImpostoInfo)

        Dim a_Msg As String = ""

        Try

            If objTabNaturezaRendimentoReinfCodigoImpostoInfo.CodigoTnrr_tnrci Is Nothing Then
                a_Msg += "CodigoTnrr_tnrci,"
            End If

            If objTabNaturezaRendimentoReinfCodigoImpostoInfo.DataCad_tnrci = "#12:00:00 AM#" Then
                a_Msg += "DataCad_tnrci,"
            End If

            If objTabNaturezaRendimentoReinfCodigoImpostoInfo.UsrCad_tnrci Is Nothing Then
                a_Msg += "UsrCad_tnrci,"
            End If

            ' Throws once with the whole list rather than stopping at the first missing field, so
            ' the caller sees every missing name together.
            If a_Msg <> "" Then

                Throw New ExceptionValoresInvalidos("", a_Msg)

            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub
    
    ''' <summary>
    ''' Adds or updates a row in the loaded set, keyed by the Info's primary key.
    ''' </summary>
    Public Overloads Sub AddNew(objTabNaturezaRendimentoReinfCodigoImpostoInfo As TabNaturezaRendimentoReinfCodigoImpostoInfo)

        Try

            ValidaDados(objTabNaturezaRendimentoReinfCodigoImpostoInfo)

            ' With no rows loaded there is nothing to search, so a new row is added directly.
            If Me.RowCount = 0 Then

                MyBase.AddNew()

            Else

                FindByPrimaryKey(objTabNaturezaRendimentoReinfCodigoImpostoInfo)

                ' EOF after the search means no loaded row has this key, so a new row is added;
                ' otherwise the assignments below overwrite the row that the search left current.
                If Me.DefaultView.EOF Then

                    MyBase.AddNew()

                End If

            End If

' All four columns are written through the typed properties, including the two key columns on a
' row that already has them.
CodigoTnrr_tnrci = objTabNaturezaRendimentoReinfCodigoImpostoInfo.CodigoTnrr_tnrci
NumCimp_tnrci = objTabNaturezaRendimentoReinfCodigoImpostoInfo.NumCimp_tnrci
DataCad_tnrci = objTabNaturezaRendimentoReinfCodigoImpostoInfo.DataCad_tnrci
UsrCad_tnrci = objTabNaturezaRendimentoReinfCodigoImpostoInfo.UsrCad_tnrci

        Catch ex As Exception

            Throw

        End Try

    End Sub
    
    ''' <summary>
    ''' Validation runs first, so an Info with missing required fields never reaches MyBase.Insert.
    ''' </summary>
    Public Sub Insert(objTabNaturezaRendimentoReinfCodigoImpostoInfo As TabNaturezaRendimentoReinfCodigoImpostoInfo)

        Try

            ValidaDados(objTabNaturezaRendimentoReinfCodigoImpostoInfo)
            MyBase.Insert(objTabNaturezaRendimentoReinfCodigoImpostoInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Runs the same validation as Insert before passing the object to MyBase.Alter.
    ''' </summary>
    Public Sub Alter(objTabNaturezaRendimentoReinfCodigoImpostoInfo As TabNaturezaRendimentoReinfCodigoImpostoInfo)

        Try

            ValidaDados(objTabNaturezaRendimentoReinfCodigoImpostoInfo)
            MyBase.Alter(objTabNaturezaRendimentoReinfCodigoImpostoInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Builds an Info that has only the key fields set; the other fields keep their defaults, and
    ''' the Info overload uses only the key.
    ''' </summary>
    Public Sub Delete(ByVal CodigoTnrr_tnrci As String, ByVal NumCimp_tnrci As Int32)

        Try

            ValidaDELETE(CodigoTnrr_tnrci, NumCimp_tnrci)

            Dim objTabNaturezaRendimentoReinfCodigoImpostoInfo As New TabNaturezaRendimentoReinfCodigoImpostoInfo
objTabNaturezaRendimentoReinfCodigoImpostoInfo.CodigoTnrr_tnrci = CodigoTnrr_tnrci
objTabNaturezaRendimentoReinfCodigoImpostoInfo.NumCimp_tnrci = NumCimp_tnrci
            Delete(objTabNaturezaRendimentoReinfCodigoImpostoInfo)

        Catch ex As Exception
    
            Throw
    
        End Try

    End Sub

    ''' <summary>
    ''' Calls MyBase.Delete with the Info and then removes the same key from the loaded rows.
    ''' </summary>
    Public Sub Delete(objTabNaturezaRendimentoReinfCodigoImpostoInfo As TabNaturezaRendimentoReinfCodigoImpostoInfo)

        Dim objTabNaturezaRendimentoReinfCodigoImposto as new TabNaturezaRendimentoReinfCodigoImposto()

        Try

            ValidaDELETE(objTabNaturezaRendimentoReinfCodigoImpostoInfo.CodigoTnrr_tnrci, objTabNaturezaRendimentoReinfCodigoImpostoInfo.NumCimp_tnrci)

            MyBase.Delete(objTabNaturezaRendimentoReinfCodigoImpostoInfo)

            ' With nothing loaded there is no in-memory row to remove, so the method returns after
            ' the base delete.
            If Me.RowCount = 0 Then Exit Sub

            ' FindByPrimaryKey moves the cursor and may change the filter, so both are saved here
            ' and restored after the removal. The restore runs only if no exception is raised
            ' before it.
            Me.ArmazenarPosicaoEFiltro()
            
            ' A separate Info that has only the key set is used for the search.
            Dim objTnrcipk As New TabNaturezaRendimentoReinfCodigoImpostoInfo
            objTnrcipk.CodigoTnrr_tnrci = objTabNaturezaRendimentoReinfCodigoImpostoInfo.CodigoTnrr_tnrci
            objTnrcipk.NumCimp_tnrci = objTabNaturezaRendimentoReinfCodigoImpostoInfo.NumCimp_tnrci
            FindByPrimaryKey(objTnrcipk)
            
            ' A row is removed only when the search found one; otherwise the view is left as it
            ' was.
            If Not ( DefaultView.EOF ) Then

                DefaultView.Delete(AffectEnum.adAffectCurrent)
                Me.AcceptChanges(AffectEnum.adAffectCurrent)

            End If

            Me.RestaurarPosicaoFiltro()
            
        Catch ex As Exception

            Throw

        End Try

    End Sub

''' <summary>
''' With no current row, where EOF or BOF is true, this returns a new object with
''' default values rather than Nothing. Otherwise it copies the current row.
''' </summary>
Public Function GetInfoData() As TabNaturezaRendimentoReinfCodigoImpostoInfo

  Dim objTabNaturezaRendimentoReinfCodigoImpostoInfo As New TabNaturezaRendimentoReinfCodigoImpostoInfo

  If DefaultView.EOF OrElse DefaultView.BOF Then
   Return objTabNaturezaRendimentoReinfCodigoImpostoInfo
  End If

        ' Values are read through the typed properties, so a null column comes back as whatever
        ' the base Get helpers return for null.
        objTabNaturezaRendimentoReinfCodigoImpostoInfo.CodigoTnrr_tnrci = CodigoTnrr_tnrci
        objTabNaturezaRendimentoReinfCodigoImpostoInfo.NumCimp_tnrci = NumCimp_tnrci
        objTabNaturezaRendimentoReinfCodigoImpostoInfo.DataCad_tnrci = DataCad_tnrci
        objTabNaturezaRendimentoReinfCodigoImpostoInfo.UsrCad_tnrci = UsrCad_tnrci

	    Return objTabNaturezaRendimentoReinfCodigoImpostoInfo

 End Function	    
End Class
