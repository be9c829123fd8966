' Maps the ConfigGestaoFinImobParcelasPosFin table onto an inherited recordset entity. Rows have a
' three-column key (Empresa_cgpos, Obra_cgpos, TipoPar_cgpos) and two byte columns. Rows are
' loaded into the inherited view, read and written through typed or string properties on the
' current row, and saved through Info objects that are validated before the base Insert, Alter or
' Delete runs the commands built here. The nested Where, Aggregate and Join classes create
' parameters and register them on the inherited Query. QuerySource, set in the constructor, names
' the table in every SQL string, and the insert and update commands rely on CreateParameters
' appending the columns in a fixed order.
Imports System.Collections.Specialized
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Abstract entity for the table; a concrete ConfigGestaoFinImobParcelasPosFin class (used in
''' Delete) derives from it. All row access works on whichever row the inherited DefaultView is
''' currently positioned on.
''' </summary>
Public MustInherit Class _ConfigGestaoFinImobParcelasPosFin
    Inherits SqlClientEntity
    Public Sub New() 
      ' QuerySource is the table name that LoadAll, LoadByPrimaryKey, the generated
      ' INSERT/UPDATE/DELETE commands and every registered where parameter refer to.
      Me.QuerySource = "ConfigGestaoFinImobParcelasPosFin"
    End Sub

    Public Overrides Sub AddNew()
      MyBase.AddNew()
End Sub

    ''' <summary>
    ''' Loads every row of the table into the entity, replacing the current set; the base
    ''' LoadFromSql result is returned unchanged.
    ''' </summary>
    Public Function LoadAll() As Boolean

          Dim parametros As ListDictionary = Nothing
   
      ' No parameters are needed, so a Nothing dictionary is passed and the text is sent as a
      ' plain command.
      Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)

End Function
      ''' <summary>
      ''' Loads at most the row matching the three key values. The parameter dictionary holds the
      ''' key values in key order, matching the field order returned by GetPrimaryKeyFields.
      ''' </summary>
      Public Overridable Function LoadByPrimaryKey(ByVal Empresa_cgpos As System.Int16, ByVal Obra_cgpos As System.String, ByVal TipoPar_cgpos As System.String) As Boolean

          Dim parametros As ListDictionary = New ListDictionary()
          Dim WhereClause As String = ""

          parametros.Add(_ConfigGestaoFinImobParcelasPosFin.Parameters.Empresa_cgpos, Empresa_cgpos)

          parametros.Add(_ConfigGestaoFinImobParcelasPosFin.Parameters.Obra_cgpos, Obra_cgpos)

          parametros.Add(_ConfigGestaoFinImobParcelasPosFin.Parameters.TipoPar_cgpos, TipoPar_cgpos)

' The text returned for the parameter dictionary is placed ahead of the SELECT so the key
' parameters are available to the WHERE predicate in the same batch.
Dim sqlInit As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
      ' WhereClause is still empty here, so this line ends in "WHERE "; the key predicate text is
      ' appended only at the Return, after GetWherePrimaryKey has filled WhereClause.
      sqlInit += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & WhereClause
      WhereClause = GetWherePrimaryKey()

      ' Final text is the parameter prefix, "SELECT * FROM [ConfigGestaoFinImobParcelasPosFin]
      ' WHERE ", then the predicate from GetWherePrimaryKey.
      Return MyBase.LoadFromSql(sqlInit & WhereClause, parametros, CommandTypeEnum.adCmdText)

End Function
  
      

  ''' <summary>
  ''' Cache for the COM column-name object; created on first call to ColumnNamesCOM and reused
  ''' afterwards, so every call on one entity returns the same instance.
  ''' </summary>
  Private kd As ConfigGestaoFinImobParcelasPosFinColumnNames 
  Public Function ColumnNamesCOM() As ConfigGestaoFinImobParcelasPosFinColumnNames ''For COM only
    If (kd Is Nothing) Then
      kd = New ConfigGestaoFinImobParcelasPosFinColumnNames
    End If
      Return kd
  End Function
  ''' <summary>
  ''' Typed accessor for the current row's Empresa_cgpos; the Int16 type matches the SmallInt
  ''' parameter declared in Parameters. Every typed property passes its MyFields slot and the column
  ''' name to GetField, then reads or writes through the base typed helpers.
  ''' </summary>
  <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
Public Overridable Property Empresa_cgpos As System.Int16
  Get
          Return MyBase.GetShort( MyBase.GetField(Me.fields.Empresa_cgpos, "Empresa_cgpos"))
  End Get
  Set
          MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_cgpos, "Empresa_cgpos"), value)
  End Set
End Property

  <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
Public Overridable Property Obra_cgpos As System.String
  Get
          Return MyBase.GetString( MyBase.GetField(Me.fields.Obra_cgpos, "Obra_cgpos"))
  End Get
  Set
          MyBase.SetString(MyBase.GetField(Me.fields.Obra_cgpos, "Obra_cgpos"), value)
  End Set
End Property

  <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
Public Overridable Property TipoPar_cgpos As System.String
  Get
          Return MyBase.GetString( MyBase.GetField(Me.fields.TipoPar_cgpos, "TipoPar_cgpos"))
  End Get
  Set
          MyBase.SetString(MyBase.GetField(Me.fields.TipoPar_cgpos, "TipoPar_cgpos"), value)
  End Set
End Property

  ''' <summary>
  ''' Desconto_cgpos and ParticipaCalculo_cgpos are Byte columns, matching the TinyInt parameters,
  ''' so values are limited to 0 through 255.
  ''' </summary>
  <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
Public Overridable Property Desconto_cgpos As System.Byte
  Get
          Return MyBase.GetByte( MyBase.GetField(Me.fields.Desconto_cgpos, "Desconto_cgpos"))
  End Get
  Set
          MyBase.SetByte(MyBase.GetField(Me.fields.Desconto_cgpos, "Desconto_cgpos"), value)
  End Set
End Property

  <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
Public Overridable Property ParticipaCalculo_cgpos As System.Byte
  Get
          Return MyBase.GetByte( MyBase.GetField(Me.fields.ParticipaCalculo_cgpos, "ParticipaCalculo_cgpos"))
  End Get
  Set
          MyBase.SetByte(MyBase.GetField(Me.fields.ParticipaCalculo_cgpos, "ParticipaCalculo_cgpos"), value)
  End Set
End Property


''' <summary>
''' String views of the columns treat the empty string and a database NULL as the same thing:
''' reading a NULL column returns String.Empty, and assigning String.Empty writes NULL instead of a
''' value.
''' </summary>
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
Public Overridable Property s_Empresa_cgpos As System.String
  Get
    If MyBase.IsColumnNull("Empresa_cgpos") Then
      Return String.Empty
    End If
    Return MyBase.GetShortAsString( MyBase.GetField(Me.fields.Empresa_cgpos, "Empresa_cgpos"))
  End Get

  Set
    ' Only the exact empty string clears the column; any other text goes through SetShortAsString
    ' and is stored through the typed property, so it must be text that the helper accepts for an
    ' Int16.
    If String.Empty = value Then
      MyBase.SetColumnNull("Empresa_cgpos")
    Else 
      ' Assigning through Me.Empresa_cgpos rather than the field directly keeps one write path, so
      ' any override of the typed property also applies to string assignments.
      Me.Empresa_cgpos = MyBase.SetShortAsString(value) 
    End If
  End Set
End Property

<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
Public Overridable Property s_Obra_cgpos As System.String
  Get
    If MyBase.IsColumnNull("Obra_cgpos") Then
      Return String.Empty
    End If
    Return MyBase.GetStringAsString( MyBase.GetField(Me.fields.Obra_cgpos, "Obra_cgpos"))
  End Get

  Set
    If String.Empty = value Then
      MyBase.SetColumnNull("Obra_cgpos")
    Else 
      Me.Obra_cgpos = MyBase.SetStringAsString(value) 
    End If
  End Set
End Property

<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
Public Overridable Property s_TipoPar_cgpos As System.String
  Get
    If MyBase.IsColumnNull("TipoPar_cgpos") Then
      Return String.Empty
    End If
    Return MyBase.GetStringAsString( MyBase.GetField(Me.fields.TipoPar_cgpos, "TipoPar_cgpos"))
  End Get

  Set
    If String.Empty = value Then
      MyBase.SetColumnNull("TipoPar_cgpos")
    Else 
      Me.TipoPar_cgpos = MyBase.SetStringAsString(value) 
    End If
  End Set
End Property

<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
Public Overridable Property s_Desconto_cgpos As System.String
  Get
    If MyBase.IsColumnNull("Desconto_cgpos") Then
      Return String.Empty
    End If
    Return MyBase.GetByteAsString( MyBase.GetField(Me.fields.Desconto_cgpos, "Desconto_cgpos"))
  End Get

  Set
    If String.Empty = value Then
      MyBase.SetColumnNull("Desconto_cgpos")
    Else 
      Me.Desconto_cgpos = MyBase.SetByteAsString(value) 
    End If
  End Set
End Property

<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
Public Overridable Property s_ParticipaCalculo_cgpos As System.String
  Get
    If MyBase.IsColumnNull("ParticipaCalculo_cgpos") Then
      Return String.Empty
    End If
    Return MyBase.GetByteAsString( MyBase.GetField(Me.fields.ParticipaCalculo_cgpos, "ParticipaCalculo_cgpos"))
  End Get

  Set
    If String.Empty = value Then
      MyBase.SetColumnNull("ParticipaCalculo_cgpos")
    Else 
      Me.ParticipaCalculo_cgpos = MyBase.SetByteAsString(value) 
    End If
  End Set
End Property


  ''' <summary>
  ''' Lazily created, one per entity instance; the same WhereClause and its cached per-column
  ''' parameters are returned until WhereClauseReset clears them.
  ''' </summary>
  Private _whereClause As WhereClause = Nothing
  <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1065")> _
    Public ReadOnly Property Where() As WhereClause
  Get
    If _whereClause Is Nothing Then
          _whereClause = New WhereClause(Me)
    End If
          Return _whereClause
  End Get
End Property

  ''' <summary>
  ''' Same lazy single-instance pattern as Where, for aggregate parameters registered through
  ''' AggregateClause.
  ''' </summary>
  Private _aggregateClause As AggregateClause = Nothing
  <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1065")> _
  Public ReadOnly Property Aggregate() As AggregateClause
      Get
          If _aggregateClause Is Nothing Then
              _aggregateClause = New AggregateClause(Me)
          End If
          Return _aggregateClause
      End Get
  End Property
  
''' <summary>
''' Builds a positional INSERT for all five columns. Column names are taken from the parameter names
''' with "@" removed, so the column list and the "?" markers always line up with the parameter order
''' set by CreateParameters.
''' </summary>
Protected Overrides Function GetInsertCommand() As UAUADODB.Command

  Dim cmd As Command = New CommandClass()
  Dim names As StringBuilder = New StringBuilder()
  Dim values As StringBuilder = New StringBuilder()

  cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
  Me.CreateParameters(cmd)
  ' With five parameters this yields names
  ' "[Empresa_cgpos],[Obra_cgpos],[TipoPar_cgpos],[Desconto_cgpos],[ParticipaCalculo_cgpos]," and
  ' values "?,?,?,?,?,"; the trailing comma is trimmed below.
  For Each param As Parameter In cmd.Parameters
    names.Append("[").Append(param.Name.Replace("@","")).Append("],")
    values.Append("?,")
  Next


  ' ToString(0, Length - 1) drops the last comma from each builder; the loop always runs five
  ' times, so both builders are non-empty when trimmed.
  cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) " & "VALUES ({2})  ", Me.QuerySource, names.ToString(0, names.Length - 1), values.ToString(0, values.Length - 1))

  Return cmd

End Function

''' <summary>
''' The UPDATE text is produced by the base GetSQLUpdate from the five appended parameters, so the
''' parameter order from CreateParameters is what that text is built against.
''' </summary>
Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

  Dim cmd As Command = New CommandClass()

  cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
  Me.CreateParameters(cmd)

  cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

  Return cmd

End Function

''' <summary>
''' Deletes by key only: just the three key parameters are appended, in the same order as
''' GetPrimaryKeyFields, because the WHERE text from GetWherePrimaryKey refers only to key columns.
''' </summary>
Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

  Dim sbWhere As StringBuilder = New StringBuilder()

  Dim cmd As Command = New CommandClass()

  cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

  cmd.Parameters.Append(_ConfigGestaoFinImobParcelasPosFin.Parameters.Empresa_cgpos)

  cmd.Parameters.Append(_ConfigGestaoFinImobParcelasPosFin.Parameters.Obra_cgpos)

  cmd.Parameters.Append(_ConfigGestaoFinImobParcelasPosFin.Parameters.TipoPar_cgpos)

  ' The parameter prefix is generated from the command's own parameter collection and the DELETE
  ' statement is appended after it in the same command text.
  cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
  cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

  Return cmd

End Function

''' <summary>
''' Appends one parameter per column in the fixed order Empresa, Obra, TipoPar, Desconto,
''' ParticipaCalculo; insert and update both depend on this order, and each call appends five more,
''' so it must run once per new command.
''' </summary>
Private Sub CreateParameters(ByVal cmd As Command)

  cmd.Parameters.Append(_ConfigGestaoFinImobParcelasPosFin.Parameters.Empresa_cgpos)

  cmd.Parameters.Append(_ConfigGestaoFinImobParcelasPosFin.Parameters.Obra_cgpos)

  cmd.Parameters.Append(_ConfigGestaoFinImobParcelasPosFin.Parameters.TipoPar_cgpos)

  cmd.Parameters.Append(_ConfigGestaoFinImobParcelasPosFin.Parameters.Desconto_cgpos)

  cmd.Parameters.Append(_ConfigGestaoFinImobParcelasPosFin.Parameters.ParticipaCalculo_cgpos)

End Sub

  ''' <summary>
  ''' New String(2) declares an upper bound of 2, giving exactly three elements, one per key column,
  ''' in the same order as the key parameters.
  ''' </summary>
  Protected Overrides Function GetPrimaryKeyFields() As  String()
      Return New String((3) - 1) {"Empresa_cgpos", "Obra_cgpos", "TipoPar_cgpos"}
  End Function

  ''' <summary>
  ''' Positions the current row by zero-based index by rewinding and stepping forward. For RowCount
  ''' 5: Index 2 makes two MoveNext calls and lands on the third row; Index 7 makes four and lands
  ''' on the fifth; Index -1 stays on the first.
  ''' </summary>
  Public Sub Item(ByVal Index As Integer)
      ' Any Index at or past RowCount moves to the last row.
      If Index >= Me.RowCount Then
          Me.Rewind()
          ' RowCount - 2 as the upper bound gives RowCount - 1 steps, ending on the last row; with
          ' zero or one rows the loop body never runs.
          For i As Integer = 0 To Me.RowCount - 2
              Me.MoveNext()
          Next
          Return
      End If
      If Index <= 0 Then
          Me.Rewind()
          Return
      End If

      Me.Rewind()
      ' Index - 1 as the upper bound gives exactly Index steps from the first row.
      For i As Integer = 0 To Index - 1
          Me.MoveNext()
      Next
  End Sub

''' <summary>
''' Created on first access of Joins; SetJoins is called only at that moment, so the Query keeps a
''' reference to this one proxy for the entity's lifetime.
''' </summary>
Private _joins As JoinsProxy = Nothing
Public ReadOnly Property Joins() As JoinsProxy
  Get
    If _joins Is Nothing Then
      _joins = New JoinsProxy

      ' The proxy is handed to the Query as its join list, so joins added later through the proxy
      ' are visible to the Query without a further call.
      Me.Query.SetJoins(CType(_joins, ListJoinsParameter))
    End If

    Return _joins
  End Get
End Property

  ''' <summary>
  ''' Entry point for validating an Info object before AddNew, Insert and Alter; currently it
  ''' applies only the not-null check and rethrows any exception unchanged.
  ''' </summary>
  Private Sub ValidaDados(ByVal objConfigGestaoFinImobParcelasPosFinInfo as ConfigGestaoFinImobParcelasPosFinInfo)

      try
                              
         ValidaDadosNotNull(objConfigGestaoFinImobParcelasPosFinInfo)
      
      Catch ex as Exception
           Throw
      end try
  End Sub


  Private Sub ValidaDELETE(ByVal Empresa_cgpos As System.Int16, ByVal Obra_cgpos As System.String, ByVal TipoPar_cgpos As System.String)
                          
  
  End Sub


  ''' <summary>
  ''' Collects the names of required columns that are Nothing into one comma-separated list, so a
  ''' single exception reports all of them. Empresa_cgpos is an Int16 value type and cannot be
  ''' Nothing, so only the two string keys are checked.
  ''' </summary>
  Private Sub ValidaDadosNotNull(ByVal objConfigGestaoFinImobParcelasPosFinInfo as ConfigGestaoFinImobParcelasPosFinInfo)

      Dim mensagem As String = ""
      try

          ' If both strings are missing, the message becomes "Obra_cgpos,TipoPar_cgpos,", with a
          ' trailing comma.
          If objConfigGestaoFinImobParcelasPosFinInfo.Obra_cgpos Is Nothing Then
              mensagem &= "Obra_cgpos,"
          End If

          If objConfigGestaoFinImobParcelasPosFinInfo.TipoPar_cgpos Is Nothing Then
              mensagem &= "TipoPar_cgpos,"
          End If

  ' The exception is thrown only when at least one name was collected; the Catch below rethrows it
  ' without wrapping.
  if mensagem <> "" Then
          Throw New ExceptionValoresInvalidos("", mensagem)
  End If

      Catch ex as Exception
           Throw
      end try
  End Sub
 
''' <summary>
''' Copies an Info object into the local recordset as an upsert. When rows are loaded, the key is
''' looked up first: a match is overwritten in place, and no match causes a new row to be appended.
''' Nothing is written to the database here.
''' </summary>
Public Overloads Sub AddNew(ByVal objConfigGestaoFinImobParcelasPosFinInfo as ConfigGestaoFinImobParcelasPosFinInfo)   

  try
         
      ValidaDados(objConfigGestaoFinImobParcelasPosFinInfo)


      ' FindByPrimaryKey needs a loaded set to search, so with zero rows a new row is appended
      ' directly.
      if Me.RowCount <> 0
          Me.FindByPrimaryKey(objConfigGestaoFinImobParcelasPosFinInfo)
          ' EOF after the search means no row with this key is loaded; otherwise the view stays on
          ' the matching row, which the assignments below overwrite.
          if Me.DefaultView.EOF Then
              MyBase.AddNew()  
          End If
      Else
          MyBase.AddNew()
      End If                   

      ' All five columns, keys included, are written to whichever row is now current, so a
      ' duplicate key replaces the existing row's values instead of adding a second row.
      Me.Empresa_cgpos = objConfigGestaoFinImobParcelasPosFinInfo.Empresa_cgpos
      
      Me.Obra_cgpos = objConfigGestaoFinImobParcelasPosFinInfo.Obra_cgpos
      
      Me.TipoPar_cgpos = objConfigGestaoFinImobParcelasPosFinInfo.TipoPar_cgpos
      
      Me.Desconto_cgpos = objConfigGestaoFinImobParcelasPosFinInfo.Desconto_cgpos
      
      Me.ParticipaCalculo_cgpos = objConfigGestaoFinImobParcelasPosFinInfo.ParticipaCalculo_cgpos

  Catch ex as Exception
          Throw
  End Try

End Sub 


''' <summary>
''' Validates, then lets the base Insert write the Info object's values to the database, using the
''' command from GetInsertCommand.
''' </summary>
Public Sub Insert(ByVal objConfigGestaoFinImobParcelasPosFinInfo as ConfigGestaoFinImobParcelasPosFinInfo)
  
  try
         
      ValidaDados(objConfigGestaoFinImobParcelasPosFinInfo)
      
      MyBase.Insert(objConfigGestaoFinImobParcelasPosFinInfo)

  Catch ex as Exception
          Throw
  End Try

End Sub 

''' <summary>
''' Validates, then lets the base Alter update the database row, using the command from
''' GetUpdateCommand.
''' </summary>
Public Sub Alter(ByVal objConfigGestaoFinImobParcelasPosFinInfo as ConfigGestaoFinImobParcelasPosFinInfo)
  
  try
         
      ValidaDados(objConfigGestaoFinImobParcelasPosFinInfo)
      
      MyBase.Alter(objConfigGestaoFinImobParcelasPosFinInfo)

  Catch ex as Exception
          Throw
  End Try

End Sub 


''' <summary>
''' Convenience overload: wraps the three key values in an Info object and delegates, so both
''' overloads follow the same path. The non-key fields of that object keep their defaults, which the
''' delete by key ignores.
''' </summary>
Overloads Public Sub Delete(ByVal Empresa_cgpos As System.Int16, ByVal Obra_cgpos As System.String, ByVal TipoPar_cgpos As System.String)

  try

      ValidaDELETE(Empresa_cgpos, Obra_cgpos, TipoPar_cgpos)

      Dim objConfigGestaoFinImobParcelasPosFinInfo As ConfigGestaoFinImobParcelasPosFinInfo = new ConfigGestaoFinImobParcelasPosFinInfo()
          objConfigGestaoFinImobParcelasPosFinInfo.Empresa_cgpos = Empresa_cgpos
          objConfigGestaoFinImobParcelasPosFinInfo.Obra_cgpos = Obra_cgpos
          objConfigGestaoFinImobParcelasPosFinInfo.TipoPar_cgpos = TipoPar_cgpos
         
                  Delete(objConfigGestaoFinImobParcelasPosFinInfo)
      Catch ex as Exception
          Throw
      End Try

 End Sub 
 
 ''' <summary>
 ''' Deletes the row from the database, then removes the same row from the loaded recordset, if
 ''' present, so the local data matches the table.
 ''' </summary>
 Overloads Public Sub Delete(ByVal objConfigGestaoFinImobParcelasPosFinInfo as ConfigGestaoFinImobParcelasPosFinInfo)

  Dim ConfigGestaoFinImobParcelasPosFin = New ConfigGestaoFinImobParcelasPosFin()
  try

      ValidaDELETE(objConfigGestaoFinImobParcelasPosFinInfo.Empresa_cgpos, objConfigGestaoFinImobParcelasPosFinInfo.Obra_cgpos, objConfigGestaoFinImobParcelasPosFinInfo.TipoPar_cgpos)
      ' The database delete runs first; if it throws, the local recordset is left untouched.
      MyBase.Delete(objConfigGestaoFinImobParcelasPosFinInfo)
      
      ' With nothing loaded there is no local copy to remove, so the cursor handling below is
      ' skipped.
      If Me.RowCount <> 0 then
          ' Saves the current position and filter because FindByPrimaryKey moves the cursor; they
          ' are restored at the end so the caller's view is unchanged apart from the removed row.
          Me.ArmazenarPosicaoEFiltro()
      
          Dim tempConfigGestaoFinImobParcelasPosFin As ConfigGestaoFinImobParcelasPosFinInfo = new ConfigGestaoFinImobParcelasPosFinInfo()
          tempConfigGestaoFinImobParcelasPosFin.Empresa_cgpos = objConfigGestaoFinImobParcelasPosFinInfo.Empresa_cgpos
          tempConfigGestaoFinImobParcelasPosFin.Obra_cgpos = objConfigGestaoFinImobParcelasPosFinInfo.Obra_cgpos
          tempConfigGestaoFinImobParcelasPosFin.TipoPar_cgpos = objConfigGestaoFinImobParcelasPosFinInfo.TipoPar_cgpos
          ' A new Info object carrying only the three keys is searched for, so only the key values
          ' take part in the lookup.
          MyBase.FindByPrimaryKey(tempConfigGestaoFinImobParcelasPosFin)
          
          ' The local delete is accepted at once, so the removed row is not sent to the database
          ' again by a later save.
          If Not Me.DefaultView.EOF
              Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
              Me.AcceptChanges(AffectEnum.adAffectCurrent)
          End If

          ' Restoring runs only inside this branch, so it always pairs with the save made above.
          MyBase.RestaurarPosicaoFiltro()
      End If
      

  Catch ex as Exception
       Throw
  End Try
    
 End Sub   

''' <summary>
''' Copies the current row's five columns into a new Info object, giving a detached snapshot that
''' later cursor moves do not change.
''' </summary>
Public Function GetInfoData() As ConfigGestaoFinImobParcelasPosFinInfo   

  Dim objConfigGestaoFinImobParcelasPosFinInfo as ConfigGestaoFinImobParcelasPosFinInfo = new ConfigGestaoFinImobParcelasPosFinInfo()

  ' With no current row, BOF or EOF is true. In that case the fields stay at their
  ' defaults: 0 for the numbers and Nothing for the strings.
  if not DefaultView.EOF AndAlso not DefaultView.BOF then
         
      ' Values are read through the typed properties, so a NULL column yields whatever the base
      ' GetShort, GetString or GetByte return for NULL.
      objConfigGestaoFinImobParcelasPosFinInfo.Empresa_cgpos = Me.Empresa_cgpos

      objConfigGestaoFinImobParcelasPosFinInfo.Obra_cgpos = Me.Obra_cgpos

      objConfigGestaoFinImobParcelasPosFinInfo.TipoPar_cgpos = Me.TipoPar_cgpos

      objConfigGestaoFinImobParcelasPosFinInfo.Desconto_cgpos = Me.Desconto_cgpos

      objConfigGestaoFinImobParcelasPosFinInfo.ParticipaCalculo_cgpos = Me.ParticipaCalculo_cgpos


  end if

  Return objConfigGestaoFinImobParcelasPosFinInfo

End Function

    ''' <summary>
    ''' Parameter definitions that name, type and size each column. The getters call the factory on
    ''' every access rather than storing a Parameter, so each command or where parameter receives
    ''' its own object.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class Parameters 

          ''' <summary>
          ''' SmallInt matches the Int16 property; fixed-size types are given a size of 0.
          ''' </summary>
          Public Shared ReadOnly Property Empresa_cgpos As Parameter
          Get
              Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cgpos",SqlDbType.SmallInt,0)
          End Get
          End Property

          Public Shared ReadOnly Property Obra_cgpos As Parameter
          Get
              ' VarChar sizes give the column widths: Obra_cgpos takes at most 5 characters and
              ' TipoPar_cgpos at most 3.
              Return UAUADODBUtil.CriaADODBAParameter("@Obra_cgpos",SqlDbType.VarChar,5)
          End Get
          End Property

          Public Shared ReadOnly Property TipoPar_cgpos As Parameter
          Get
              Return UAUADODBUtil.CriaADODBAParameter("@TipoPar_cgpos",SqlDbType.VarChar,3)
          End Get
          End Property

          Public Shared ReadOnly Property Desconto_cgpos As Parameter
          Get
              Return UAUADODBUtil.CriaADODBAParameter("@Desconto_cgpos",SqlDbType.TinyInt,0)
          End Get
          End Property

          Public Shared ReadOnly Property ParticipaCalculo_cgpos As Parameter
          Get
              Return UAUADODBUtil.CriaADODBAParameter("@ParticipaCalculo_cgpos",SqlDbType.TinyInt,0)
          End Get
          End Property


  End Class


  ''' <summary>
  ''' COM-facing wrapper whose properties return the ColumnNames constants, because COM clients
  ''' cannot read .NET constants; ColumnNamesCOM returns a cached instance of it.
  ''' </summary>
  <ComClass()> _
      Public Class ConfigGestaoFinImobParcelasPosFinColumnNames

      Public ReadOnly Property Empresa_cgpos() As String
          Get
              Return ColumnNames.Empresa_cgpos
          End Get
      End Property
      Public ReadOnly Property Obra_cgpos() As String
          Get
              Return ColumnNames.Obra_cgpos
          End Get
      End Property
      Public ReadOnly Property TipoPar_cgpos() As String
          Get
              Return ColumnNames.TipoPar_cgpos
          End Get
      End Property
      Public ReadOnly Property Desconto_cgpos() As String
          Get
              Return ColumnNames.Desconto_cgpos
          End Get
      End Property
      Public ReadOnly Property ParticipaCalculo_cgpos() As String
          Get
              Return ColumnNames.ParticipaCalculo_cgpos
          End Get
      End Property

  End Class
  ''' <summary>
  ''' Column name constants used as keys by the where, aggregate and join classes and by the COM
  ''' wrapper; each value equals its member name.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(false)>
Public Class ColumnNames

Public Const Empresa_cgpos As String = "Empresa_cgpos"
Public Const Obra_cgpos As String = "Obra_cgpos"
Public Const TipoPar_cgpos As String = "TipoPar_cgpos"
Public Const Desconto_cgpos As String = "Desconto_cgpos"
Public Const ParticipaCalculo_cgpos As String = "ParticipaCalculo_cgpos"

End Class

''' <summary>
''' Holds one Field slot per column, passed to GetField by every typed property.
''' </summary>
Private Class MyFields 

  Public Property Empresa_cgpos As Field
  Public Property Obra_cgpos As Field
  Public Property TipoPar_cgpos As Field
  Public Property Desconto_cgpos As Field
  Public Property ParticipaCalculo_cgpos As Field

End Class

  ''' <summary>
  ''' Single MyFields instance per entity, shared by all typed and string properties.
  ''' </summary>
  Private fields As MyFields = New MyFields()

  ''' <summary>
  ''' Builds equality filters on the entity's Query. Each column property registers its parameter on
  ''' first access and then returns the cached one, so reading Where.Obra_cgpos twice adds only one
  ''' filter.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(false)>
  Public Class WhereClause

  Public Sub New(ByVal entity As BusinessEntity)
      
      Me._entity = entity
  End Sub
      
  ''' <summary>
  ''' Lazily created helper that performs the registration; unlike the column properties it does not
  ''' cache what it returns.
  ''' </summary>
  Private _tearOff As TearOffWhereParameter = Nothing
  Public ReadOnly Property TearOff() As TearOffWhereParameter
      Get
          If _tearOff Is Nothing Then
              _tearOff = new TearOffWhereParameter(Me)
          End If

          Return _tearOff
      End Get
  End Property

  ''' <summary>
  ''' Cached filter for Empresa_cgpos; stays set until WhereClauseReset, so new conditions on the
  ''' same column need a reset first.
  ''' </summary>
  Private _Empresa_cgpos_W As WhereParameter = Nothing
  Public ReadOnly Property Empresa_cgpos() As WhereParameter 
      Get
          If _Empresa_cgpos_W Is Nothing Then
              _Empresa_cgpos_W = TearOff.Empresa_cgpos
          End If
          Return _Empresa_cgpos_W
      End Get
  End Property

  Private _Obra_cgpos_W As WhereParameter = Nothing
  Public ReadOnly Property Obra_cgpos() As WhereParameter 
      Get
          If _Obra_cgpos_W Is Nothing Then
              _Obra_cgpos_W = TearOff.Obra_cgpos
          End If
          Return _Obra_cgpos_W
      End Get
  End Property

  Private _TipoPar_cgpos_W As WhereParameter = Nothing
  Public ReadOnly Property TipoPar_cgpos() As WhereParameter 
      Get
          If _TipoPar_cgpos_W Is Nothing Then
              _TipoPar_cgpos_W = TearOff.TipoPar_cgpos
          End If
          Return _TipoPar_cgpos_W
      End Get
  End Property

  Private _Desconto_cgpos_W As WhereParameter = Nothing
  Public ReadOnly Property Desconto_cgpos() As WhereParameter 
      Get
          If _Desconto_cgpos_W Is Nothing Then
              _Desconto_cgpos_W = TearOff.Desconto_cgpos
          End If
          Return _Desconto_cgpos_W
      End Get
  End Property

  Private _ParticipaCalculo_cgpos_W As WhereParameter = Nothing
  Public ReadOnly Property ParticipaCalculo_cgpos() As WhereParameter 
      Get
          If _ParticipaCalculo_cgpos_W Is Nothing Then
              _ParticipaCalculo_cgpos_W = TearOff.ParticipaCalculo_cgpos
          End If
          Return _ParticipaCalculo_cgpos_W
      End Get
  End Property

  ''' <summary>
  ''' Clears all five cached filters and flushes the Query's where parameters, so the next access to
  ''' a column registers a fresh parameter instead of returning a flushed one.
  ''' </summary>
  Public Sub WhereClauseReset()

    _Empresa_cgpos_W = Nothing
    _Obra_cgpos_W = Nothing
    _TipoPar_cgpos_W = Nothing
    _Desconto_cgpos_W = Nothing
    _ParticipaCalculo_cgpos_W = Nothing
      ' Both steps are needed: clearing only the caches would leave the old filters in the Query,
      ' and flushing only would leave the properties returning parameters no longer registered.
      Me._entity.Query.FlushWhereParameters()

  End Sub
  
      Private _entity As BusinessEntity
      ''' <summary>
      ''' Each property here creates a new Equal parameter and registers it under the entity's
      ''' QuerySource on every access; the enclosing WhereClause provides the once-per-column
      ''' caching.
      ''' </summary>
      <System.Runtime.InteropServices.ComVisible(false)>
  Public Class TearOffWhereParameter

      Public Sub New(ByVal clause As WhereClause)
          Me._clause = clause
      End Sub
      
  Public ReadOnly Property Empresa_cgpos() As WhereParameter
      Get
          ' The parameter pairs the column name with a new typed Parameter from Parameters, and
          ' its operand is Equal.
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cgpos, Parameters.Empresa_cgpos, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
      End Get
  End Property

  Public ReadOnly Property Obra_cgpos() As WhereParameter
      Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_cgpos, Parameters.Obra_cgpos, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
      End Get
  End Property

  Public ReadOnly Property TipoPar_cgpos() As WhereParameter
      Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPar_cgpos, Parameters.TipoPar_cgpos, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
      End Get
  End Property

  Public ReadOnly Property Desconto_cgpos() As WhereParameter
      Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Desconto_cgpos, Parameters.Desconto_cgpos, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
      End Get
  End Property

  Public ReadOnly Property ParticipaCalculo_cgpos() As WhereParameter
      Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.ParticipaCalculo_cgpos, Parameters.ParticipaCalculo_cgpos, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
      End Get
  End Property


      Private _clause as WhereClause
  End Class
  End Class
  
  ''' <summary>
  ''' Aggregate counterpart of WhereClause: column properties register an AggregateParameter on the
  ''' Query the first time and then return the cached one until AggregateClauseReset.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(false)>  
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

  Dim _tearOff As TearOffAggregateParameter = Nothing
  
      ''' <summary>
      ''' Cached aggregate parameter for Empresa_cgpos; cleared only by AggregateClauseReset.
      ''' </summary>
      Private _Empresa_cgpos_W As AggregateParameter = Nothing
  Public ReadOnly Property Empresa_cgpos() As AggregateParameter 
      Get
          If _Empresa_cgpos_W Is Nothing Then
              _Empresa_cgpos_W = TearOff.Empresa_cgpos
          End If
          Return _Empresa_cgpos_W
      End Get
  End Property

  Private _Obra_cgpos_W As AggregateParameter = Nothing
  Public ReadOnly Property Obra_cgpos() As AggregateParameter 
      Get
          If _Obra_cgpos_W Is Nothing Then
              _Obra_cgpos_W = TearOff.Obra_cgpos
          End If
          Return _Obra_cgpos_W
      End Get
  End Property

  Private _TipoPar_cgpos_W As AggregateParameter = Nothing
  Public ReadOnly Property TipoPar_cgpos() As AggregateParameter 
      Get
          If _TipoPar_cgpos_W Is Nothing Then
              _TipoPar_cgpos_W = TearOff.TipoPar_cgpos
          End If
          Return _TipoPar_cgpos_W
      End Get
  End Property

  Private _Desconto_cgpos_W As AggregateParameter = Nothing
  Public ReadOnly Property Desconto_cgpos() As AggregateParameter 
      Get
          If _Desconto_cgpos_W Is Nothing Then
              _Desconto_cgpos_W = TearOff.Desconto_cgpos
          End If
          Return _Desconto_cgpos_W
      End Get
  End Property

  Private _ParticipaCalculo_cgpos_W As AggregateParameter = Nothing
  Public ReadOnly Property ParticipaCalculo_cgpos() As AggregateParameter 
      Get
          If _ParticipaCalculo_cgpos_W Is Nothing Then
              _ParticipaCalculo_cgpos_W = TearOff.ParticipaCalculo_cgpos
          End If
          Return _ParticipaCalculo_cgpos_W
      End Get
  End Property


  ''' <summary>
  ''' Clears the five cached aggregate parameters and flushes them from the Query; as with
  ''' WhereClauseReset, both steps keep the caches and the Query in step.
  ''' </summary>
  Public Sub AggregateClauseReset()

    _Empresa_cgpos_W = Nothing
    _Obra_cgpos_W = Nothing
    _TipoPar_cgpos_W = Nothing
    _Desconto_cgpos_W = Nothing
    _ParticipaCalculo_cgpos_W = Nothing
      Me._entity.Query.FlushAggregateParameters()

  End Sub
  
      Private _entity As BusinessEntity
      ''' <summary>
      ''' Creates a new AggregateParameter and adds it to the Query on every access, without a table
      ''' name; caching is left to AggregateClause.
      ''' </summary>
      <System.Runtime.InteropServices.ComVisible(false)>
  Public Class TearOffAggregateParameter

      Public Sub New(ByVal clause As AggregateClause)
          Me._clause = clause
      End Sub
      
  Public ReadOnly Property Empresa_cgpos() As AggregateParameter
      Get
          ' Built from the column name and a new typed Parameter, with no operand.
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cgpos, Parameters.Empresa_cgpos)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
      End Get
  End Property

  Public ReadOnly Property Obra_cgpos() As AggregateParameter
      Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_cgpos, Parameters.Obra_cgpos)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
      End Get
  End Property

  Public ReadOnly Property TipoPar_cgpos() As AggregateParameter
      Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPar_cgpos, Parameters.TipoPar_cgpos)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
      End Get
  End Property

  Public ReadOnly Property Desconto_cgpos() As AggregateParameter
      Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desconto_cgpos, Parameters.Desconto_cgpos)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
      End Get
  End Property

  Public ReadOnly Property ParticipaCalculo_cgpos() As AggregateParameter
      Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ParticipaCalculo_cgpos, Parameters.ParticipaCalculo_cgpos)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
      End Get
  End Property


      Private _clause as AggregateClause
  End Class
  
  End Class
  
  
  ''' <summary>
  ''' Wraps one JoinParameter and builds conditions for joining on this table's columns. Conditions
  ''' are kept in the JoinParameter's JoinConditions by column name, which is what prevents
  ''' duplicates across JoinClause instances.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(false)>    
  Public Class JoinClause
      
      Public Sub New(ByVal JParameter As JoinParameter)
          _joinparameter = JParameter
      End Sub

      ''' <summary>
      ''' Lazily created on first access and reused; both branches return the same cached
      ''' TearOffJoinParameter.
      ''' </summary>
      Private _tearOff As TearOffJoinParameter = Nothing
      Public ReadOnly Property TearOff As TearOffJoinParameter
          Get
              if _tearOff is Nothing Then
                  _tearOff = new TearOffJoinParameter(_joinparameter)
                  Return _tearOff
              End If

              Return _tearOff
          End Get
      End Property

  ''' <summary>
  ''' Column and result-list handling is passed straight to the wrapped JoinParameter.
  ''' </summary>
  Public Sub AddResultColumn(ByVal ColumnName As String)
      _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
  End Sub

  Public Sub ClearResultColumn()
      _joinparameter.ClearResultColumnFromJoinedTable()
  End Sub
  
  ''' <summary>
  ''' Clears the stored conditions and the five cached ones together, so the properties do not
  ''' return conditions that are no longer in the join.
  ''' </summary>
  Protected Sub ClearJoinConditions()
      _joinparameter.JoinConditions.Clear()
      _Empresa_cgpos_J = Nothing
      _Obra_cgpos_J = Nothing
      _TipoPar_cgpos_J = Nothing
      _Desconto_cgpos_J = Nothing
      _ParticipaCalculo_cgpos_J = Nothing
  End Sub
      
  Dim _Empresa_cgpos_J As JoinCondition = Nothing
  Dim _Obra_cgpos_J As JoinCondition = Nothing
  Dim _TipoPar_cgpos_J As JoinCondition = Nothing
  Dim _Desconto_cgpos_J As JoinCondition = Nothing
  Dim _ParticipaCalculo_cgpos_J As JoinCondition = Nothing

  Private _joinparameter As JoinParameter

  ''' <summary>
  ''' Adds a join condition for any column parameter, or returns one already stored under the same
  ''' column name; in that case the existing condition is returned as is and the Operand passed here
  ''' is not applied.
  ''' </summary>
  Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
      Dim ret As JoinCondition
      Dim ColumnName As String

      If FromJoinClause Is Nothing Then
          ColumnName = ColumnParameter.Name.Replace("@", "")
      Else
          ' With another join clause the name is qualified by that join's alias: for alias "A" and
          ' parameter "@Obra_cgpos" the key is "[A].[Obra_cgpos]"; without one it is just
          ' "Obra_cgpos".
          ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
      End If

      ' The column name text is the dictionary key, so qualified and unqualified names for the
      ' same column are stored as separate conditions.
      If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
          ret = _joinparameter.JoinConditions(ColumnName) 
      Else
          ret = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
          _joinparameter.AddJoinCondition(ret)
      End If

      Return ret
  End Function    
  
     ''' <summary>
     ''' Cached per JoinClause instance; the indexer of JoinsProxy makes a new JoinClause on each
     ''' call, so reuse across calls comes from the JoinConditions lookup in TearOffJoinParameter.
     ''' </summary>
     Public ReadOnly Property Empresa_cgpos() As JoinCondition
      Get
          If _Empresa_cgpos_J Is Nothing Then
              _Empresa_cgpos_J = TearOff.Empresa_cgpos
          End If
          Return _Empresa_cgpos_J
      End Get
  End Property    
     Public ReadOnly Property Obra_cgpos() As JoinCondition
      Get
          If _Obra_cgpos_J Is Nothing Then
              _Obra_cgpos_J = TearOff.Obra_cgpos
          End If
          Return _Obra_cgpos_J
      End Get
  End Property    
     Public ReadOnly Property TipoPar_cgpos() As JoinCondition
      Get
          If _TipoPar_cgpos_J Is Nothing Then
              _TipoPar_cgpos_J = TearOff.TipoPar_cgpos
          End If
          Return _TipoPar_cgpos_J
      End Get
  End Property    
     Public ReadOnly Property Desconto_cgpos() As JoinCondition
      Get
          If _Desconto_cgpos_J Is Nothing Then
              _Desconto_cgpos_J = TearOff.Desconto_cgpos
          End If
          Return _Desconto_cgpos_J
      End Get
  End Property    
     Public ReadOnly Property ParticipaCalculo_cgpos() As JoinCondition
      Get
          If _ParticipaCalculo_cgpos_J Is Nothing Then
              _ParticipaCalculo_cgpos_J = TearOff.ParticipaCalculo_cgpos
          End If
          Return _ParticipaCalculo_cgpos_J
      End Get
  End Property
  
  ''' <summary>
  ''' Gets or creates Equal join conditions for this table's columns on the wrapped JoinParameter,
  ''' keyed by the unqualified column name.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(false)>
Public Class TearOffJoinParameter

      Public Sub New(ByVal clause As JoinParameter)
          Me._clause = clause
      End Sub


Public ReadOnly Property Empresa_cgpos() As JoinCondition
          Get
              Dim where As JoinCondition

              ' An existing condition under the plain column name is returned, whichever path
              ' created it.
              If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cgpos) Then
                  where = Me._clause.JoinConditions(ColumnNames.Empresa_cgpos)
Else
                  ' New conditions carry the table name ConfigGestaoFinImobParcelasPosFin as their
                  ' last argument and are stored in the JoinParameter, so later lookups find them.
                  where = New JoinCondition(ColumnNames.Empresa_cgpos, Parameters.Empresa_cgpos, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImobParcelasPosFin")
                  Me._clause.AddJoinCondition(where)
  
              End If 

              Return where

          End Get
      End Property
Public ReadOnly Property Obra_cgpos() As JoinCondition
          Get
              Dim where As JoinCondition

              If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_cgpos) Then
                  where = Me._clause.JoinConditions(ColumnNames.Obra_cgpos)
Else
                  where = New JoinCondition(ColumnNames.Obra_cgpos, Parameters.Obra_cgpos, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImobParcelasPosFin")
                  Me._clause.AddJoinCondition(where)
  
              End If 

              Return where

          End Get
      End Property
Public ReadOnly Property TipoPar_cgpos() As JoinCondition
          Get
              Dim where As JoinCondition

              If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoPar_cgpos) Then
                  where = Me._clause.JoinConditions(ColumnNames.TipoPar_cgpos)
Else
                  where = New JoinCondition(ColumnNames.TipoPar_cgpos, Parameters.TipoPar_cgpos, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImobParcelasPosFin")
                  Me._clause.AddJoinCondition(where)
  
              End If 

              Return where

          End Get
      End Property
Public ReadOnly Property Desconto_cgpos() As JoinCondition
          Get
              Dim where As JoinCondition

              If Me._clause.JoinConditions.ContainsKey(ColumnNames.Desconto_cgpos) Then
                  where = Me._clause.JoinConditions(ColumnNames.Desconto_cgpos)
Else
                  where = New JoinCondition(ColumnNames.Desconto_cgpos, Parameters.Desconto_cgpos, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImobParcelasPosFin")
                  Me._clause.AddJoinCondition(where)
  
              End If 

              Return where

          End Get
      End Property
Public ReadOnly Property ParticipaCalculo_cgpos() As JoinCondition
          Get
              Dim where As JoinCondition

              If Me._clause.JoinConditions.ContainsKey(ColumnNames.ParticipaCalculo_cgpos) Then
                  where = Me._clause.JoinConditions(ColumnNames.ParticipaCalculo_cgpos)
Else
                  where = New JoinCondition(ColumnNames.ParticipaCalculo_cgpos, Parameters.ParticipaCalculo_cgpos, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImobParcelasPosFin")
                  Me._clause.AddJoinCondition(where)
  
              End If 

              Return where

          End Get
      End Property


Private _clause as JoinParameter
  End Class
  End Class

  ''' <summary>
  ''' Join list handed to the entity's Query by the Joins property; its indexer gives JoinClause
  ''' access to a join by alias.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(false)>
Public Class JoinsProxy
   Inherits ListJoinsParameter

  ''' <summary>
  ''' Returns Nothing for an unknown alias, so callers must check the result before using it.
  ''' </summary>
  Public Overloads Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause

    Get
      If MyBase.Contains(JoinedAlias) Then
        ' A new JoinClause wrapper is made on every lookup; the conditions it adds live in the
        ' shared JoinParameter, not in the wrapper.
        Return New JoinClause(MyBase.Item(JoinedAlias))
      Else
        Return Nothing
      End If
    End Get
  End Property
End Class
End Class
