' Base entity for the VendasConfigRecebiveis table, built on SqlClientEntity and declared
' MustInherit, so a subclass completes it. The constructor sets QuerySource, which every query and
' command below uses as the table name. LoadAll and LoadByPrimaryKey load rows through the base
' LoadFromSql. The typed properties read and write columns of the current row, and the s_
' properties wrap them with string conversion, where an empty string stands for null.
' GetInsertCommand, GetUpdateCommand and GetDeleteCommand override the base to build the entity's
' ADO commands from the shared Parameters definitions, and GetPrimaryKeyFields names the three key
' columns.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _VendasConfigRecebiveis
  Inherits Talledex.UAU.DAL.SqlClientEntity

  ''' <summary>
  ''' QuerySource must be set before any load runs or any command is built, because each of them
  ''' concatenates it into its SQL.
  ''' </summary>
  Sub New() 
    Me.QuerySource = "VendasConfigRecebiveis"
  End Sub

  Public Overrides Sub AddNew()
    MyBase.AddNew()
  End Sub

  Public Function LoadAll() As Boolean
    Dim parameters As ListDictionary = Nothing
    ' The parameter dictionary is Nothing because this SELECT has no parameters.
    Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)
  End Function

  Public Overridable Function LoadByPrimaryKey(Empresa_vcr As Int16, NumVen_vcr As Int32, Obra_vcr As String) As Boolean

    Dim parameters As ListDictionary = New ListDictionary()
    Dim wherePrimaryKey As String = ""

    ' The dictionary is keyed by the key ADO Parameter objects and carries the caller's values;
    ' CriaDeclaracaoParametros builds text from it, and that text is placed before the SELECT.
    parameters.Add(_VendasConfigRecebiveis.Parameters.Empresa_vcr, Empresa_vcr)
    parameters.Add(_VendasConfigRecebiveis.Parameters.NumVen_vcr, NumVen_vcr)
    parameters.Add(_VendasConfigRecebiveis.Parameters.Obra_vcr, Obra_vcr)


    Dim [declare] As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

    [declare] = [declare] & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
    wherePrimaryKey = MyBase.GetWherePrimaryKey

    Return MyBase.LoadFromSql([declare] + wherePrimaryKey, parameters)
  End Function


  Private avs As VendasConfigRecebiveisColumnNames
  Public Function ColumnNamesCOM() As VendasConfigRecebiveisColumnNames
    ' Created on the first call and reused afterwards, so every caller of ColumnNamesCOM gets the
    ' same instance.
    If avs Is Nothing Then
      avs = New VendasConfigRecebiveisColumnNames
    End If
    Return avs
  End Function



  ''' <summary>
  ''' Each typed property goes through GetField with its slot from fields and its column name, then
  ''' uses the base helper for its type. The property types follow the Parameters declarations:
  ''' SmallInt is read as Int16, Int as Int32 and TinyInt as Byte.
  ''' </summary>
  Public Overridable Property Empresa_vcr As Int16
    Get
      Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_vcr, "Empresa_vcr"))
    End Get
    Set(ByVal Value As Int16)
      MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_vcr, "Empresa_vcr"), Value)
    End Set
  End Property

  Public Overridable Property Obra_vcr As String
    Get
      Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_vcr, "Obra_vcr"))
    End Get
    Set(ByVal Value As String)
      MyBase.SetString(MyBase.GetField(Me.fields.Obra_vcr, "Obra_vcr"), Value)
    End Set
  End Property

  Public Overridable Property NumVen_vcr As Int32
    Get
      Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumVen_vcr, "NumVen_vcr"))
    End Get
    Set(ByVal Value As Int32)
      MyBase.SetInteger(MyBase.GetField(Me.fields.NumVen_vcr, "NumVen_vcr"), Value)
    End Set
  End Property

  Public Overridable Property TipoContrato_vcr As Byte
    Get
      Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoContrato_vcr, "TipoContrato_vcr"))
    End Get
    Set(ByVal Value As Byte)
      MyBase.SetByte(MyBase.GetField(Me.fields.TipoContrato_vcr, "TipoContrato_vcr"), Value)
    End Set
  End Property

  Public Overridable Property TipoAmortizacao_vcr As Byte
    Get
      Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoAmortizacao_vcr, "TipoAmortizacao_vcr"))
    End Get
    Set(ByVal Value As Byte)
      MyBase.SetByte(MyBase.GetField(Me.fields.TipoAmortizacao_vcr, "TipoAmortizacao_vcr"), Value)
    End Set
  End Property

  Public Overridable Property IndicePreObra_vcr As Byte
    Get
      Return MyBase.GetByte(MyBase.GetField(Me.fields.IndicePreObra_vcr, "IndicePreObra_vcr"))
    End Get
    Set(ByVal Value As Byte)
      MyBase.SetByte(MyBase.GetField(Me.fields.IndicePreObra_vcr, "IndicePreObra_vcr"), Value)
    End Set
  End Property

  Public Overridable Property IndicePosObra_vcr As Byte
    Get
      Return MyBase.GetByte(MyBase.GetField(Me.fields.IndicePosObra_vcr, "IndicePosObra_vcr"))
    End Get
    Set(ByVal Value As Byte)
      MyBase.SetByte(MyBase.GetField(Me.fields.IndicePosObra_vcr, "IndicePosObra_vcr"), Value)
    End Set
  End Property

  ''' <summary>
  ''' JurosAnual_vcr is the only Double column; every other optional column is a Byte.
  ''' </summary>
  Public Overridable Property JurosAnual_vcr As Double
    Get
      Return MyBase.GetDouble(MyBase.GetField(Me.fields.JurosAnual_vcr, "JurosAnual_vcr"))
    End Get
    Set(ByVal Value As Double)
      MyBase.SetDouble(MyBase.GetField(Me.fields.JurosAnual_vcr, "JurosAnual_vcr"), Value)
    End Set
  End Property

  Public Overridable Property AplicacaoJuros_vcr As Byte
    Get
      Return MyBase.GetByte(MyBase.GetField(Me.fields.AplicacaoJuros_vcr, "AplicacaoJuros_vcr"))
    End Get
    Set(ByVal Value As Byte)
      MyBase.SetByte(MyBase.GetField(Me.fields.AplicacaoJuros_vcr, "AplicacaoJuros_vcr"), Value)
    End Set
  End Property


  ''' <summary>
  ''' Each s_ property gives a string view of its column. A null column reads as String.Empty, and
  ''' assigning String.Empty sets the column to null instead of storing a value. Any other string is
  ''' converted by the matching base SetXAsString helper and then written through the typed
  ''' property. Example: s_NumVen_vcr = "" makes NumVen_vcr null, and reading s_NumVen_vcr then
  ''' returns "".
  ''' </summary>
  Public Overridable Property s_Empresa_vcr As String
    Get
      If IsColumnNull("Empresa_vcr") Then
        Return String.Empty
      End If
      Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_vcr, "Empresa_vcr"))
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        SetColumnNull("Empresa_vcr")
      Else
        Empresa_vcr = MyBase.SetShortAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_Obra_vcr As String
    Get
      If IsColumnNull("Obra_vcr") Then
        Return String.Empty
      End If
      Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_vcr, "Obra_vcr"))
    End Get
    Set(ByVal Value As String)
      ' For Obra_vcr this means an empty string is never stored as text: assigning "" sets the
      ' column to null.
      If String.Empty = Value Then
        SetColumnNull("Obra_vcr")
      Else
        Obra_vcr = MyBase.SetStringAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_NumVen_vcr As String
    Get
      If IsColumnNull("NumVen_vcr") Then
        Return String.Empty
      End If
      Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumVen_vcr, "NumVen_vcr"))
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        SetColumnNull("NumVen_vcr")
      Else
        NumVen_vcr = MyBase.SetIntegerAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_TipoContrato_vcr As String
    Get
      If IsColumnNull("TipoContrato_vcr") Then
        Return String.Empty
      End If
      Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoContrato_vcr, "TipoContrato_vcr"))
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        SetColumnNull("TipoContrato_vcr")
      Else
        TipoContrato_vcr = MyBase.SetByteAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_TipoAmortizacao_vcr As String
    Get
      If IsColumnNull("TipoAmortizacao_vcr") Then
        Return String.Empty
      End If
      Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoAmortizacao_vcr, "TipoAmortizacao_vcr"))
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        SetColumnNull("TipoAmortizacao_vcr")
      Else
        TipoAmortizacao_vcr = MyBase.SetByteAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_IndicePreObra_vcr As String
    Get
      If IsColumnNull("IndicePreObra_vcr") Then
        Return String.Empty
      End If
      Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.IndicePreObra_vcr, "IndicePreObra_vcr"))
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        SetColumnNull("IndicePreObra_vcr")
      Else
        IndicePreObra_vcr = MyBase.SetByteAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_IndicePosObra_vcr As String
    Get
      If IsColumnNull("IndicePosObra_vcr") Then
        Return String.Empty
      End If
      Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.IndicePosObra_vcr, "IndicePosObra_vcr"))
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        SetColumnNull("IndicePosObra_vcr")
      Else
        IndicePosObra_vcr = MyBase.SetByteAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_JurosAnual_vcr As String
    Get
      If IsColumnNull("JurosAnual_vcr") Then
        Return String.Empty
      End If
      Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.JurosAnual_vcr, "JurosAnual_vcr"))
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        SetColumnNull("JurosAnual_vcr")
      Else
        JurosAnual_vcr = MyBase.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_AplicacaoJuros_vcr As String
    Get
      If IsColumnNull("AplicacaoJuros_vcr") Then
        Return String.Empty
      End If
      Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.AplicacaoJuros_vcr, "AplicacaoJuros_vcr"))
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        SetColumnNull("AplicacaoJuros_vcr")
      Else
        AplicacaoJuros_vcr = MyBase.SetByteAsString(Value)
      End If
    End Set
  End Property


  ''' <summary>
  ''' One MyFields instance per entity, created with the object, and passed by every typed property
  ''' to GetField.
  ''' </summary>
  Private fields As New MyFields()

  Public ReadOnly Property Where() As WhereClause
Get
	' Where, Aggregate and Joins each create their helper on the first read and return that same
	' helper afterwards.
	If (Me._whereClause Is Nothing) Then
		Me._whereClause = New WhereClause(Me)
	End If
	Return Me._whereClause
End Get
End Property
  Dim _whereClause As WhereClause = Nothing
Public ReadOnly Property Aggregate() As AggregateClause
Get
	If (Me._aggregateClause Is Nothing) Then
		Me._aggregateClause = New AggregateClause(Me)
	End If
	Return Me._aggregateClause
End Get
End Property
Dim _aggregateClause As AggregateClause = Nothing

  ''' <summary>
  ''' Builds the column list and placeholder list from the parameters that CreateParameters appends,
  ''' so the INSERT always covers all nine columns in that order. Each parameter name has its @
  ''' removed and is bracketed, and each column gets one ? placeholder.
  ''' </summary>
  Protected Overrides Function GetInsertCommand() As UAUADODB.Command
    Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
    Dim sqlInsertString As New System.Text.StringBuilder
    Dim valuesString As New System.Text.StringBuilder

    cmd.CommandType = CommandTypeEnum.adCmdText

    Me.CreateParameters(cmd)
    Dim p As UAUADODB.Parameter
    For Each p In cmd.Parameters
      sqlInsertString.Append("[")
      sqlInsertString.Append(p.Name.Replace("@", ""))
      sqlInsertString.Append("],")

      valuesString.Append("?,")
    Next

    ' ToString(0, Length - 1) drops the trailing comma of each list, which requires at least one
    ' parameter. Example: @Empresa_vcr becomes [Empresa_vcr] with one ?, giving INSERT INTO
    ' [VendasConfigRecebiveis] ([Empresa_vcr],[Obra_vcr],...) VALUES (?,?,...).
    cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlInsertString.ToString(0, sqlInsertString.Length - 1), valuesString.ToString(0, valuesString.Length - 1))

    Return cmd
  End Function

  Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
    Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
    cmd.CommandType = CommandTypeEnum.adCmdText
    Me.CreateParameters(cmd)
    ' The UPDATE text comes from the base GetSQLUpdate, which receives all nine parameters in
    ' CreateParameters order.
    cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

    Return cmd
  End Function

  Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

    Dim sqlInsertString As New System.Text.StringBuilder

    Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
      cmd.CommandType = CommandTypeEnum.adCmdText
      ' Only the three key parameters are appended, in the order Empresa_vcr, NumVen_vcr,
      ' Obra_vcr, which matches GetPrimaryKeyFields. The CriaDeclaracaoParametros text comes
      ' first, followed by the DELETE with its GetWherePrimaryKey condition.
      cmd.Parameters.Append(_VendasConfigRecebiveis.Parameters.Empresa_vcr)
      cmd.Parameters.Append(_VendasConfigRecebiveis.Parameters.NumVen_vcr)
      cmd.Parameters.Append(_VendasConfigRecebiveis.Parameters.Obra_vcr)

      cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

      cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey

    Return cmd
  End Function

  ''' <summary>
  ''' The append order here fixes the INSERT column order and the UPDATE parameter order. It puts
  ''' Obra_vcr before NumVen_vcr, unlike the key order used by GetDeleteCommand and
  ''' GetPrimaryKeyFields.
  ''' </summary>
  Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
      cmd.Parameters.Append(_VendasConfigRecebiveis.Parameters.Empresa_vcr)
      cmd.Parameters.Append(_VendasConfigRecebiveis.Parameters.Obra_vcr)
      cmd.Parameters.Append(_VendasConfigRecebiveis.Parameters.NumVen_vcr)
      cmd.Parameters.Append(_VendasConfigRecebiveis.Parameters.TipoContrato_vcr)
      cmd.Parameters.Append(_VendasConfigRecebiveis.Parameters.TipoAmortizacao_vcr)
      cmd.Parameters.Append(_VendasConfigRecebiveis.Parameters.IndicePreObra_vcr)
      cmd.Parameters.Append(_VendasConfigRecebiveis.Parameters.IndicePosObra_vcr)
      cmd.Parameters.Append(_VendasConfigRecebiveis.Parameters.JurosAnual_vcr)
      cmd.Parameters.Append(_VendasConfigRecebiveis.Parameters.AplicacaoJuros_vcr)
  End Sub

  Protected Overrides Function GetPrimaryKeyFields() As String()
    ' The order of the key columns matches the key parameters in GetDeleteCommand and the
    ' arguments of LoadByPrimaryKey and Delete.
    Return New String() {"Empresa_vcr", "NumVen_vcr", "Obra_vcr"}
  End Function
   
   ''' <summary>
   ''' Moves the cursor to the zero-based row Index by rewinding and then stepping forward. An
   ''' Index of 0 or less stops on the first row. An Index of RowCount or more steps to the
   ''' last row.
   ''' </summary>
   Public Sub Item(Index As Integer )
       Dim i As Integer
       If Index >= MyBase.RowCount Then
           MyBase.Rewind()
           ' From the first row, RowCount - 2 moves land on the last row. With 5 rows, Index 7
           ' rewinds and moves 4 times (i = 0 to 3) to the fifth row. With an empty set, any Index
           ' of 0 or more takes this branch and the loop runs no times.
           For i = 0 To MyBase.RowCount - 2
               MyBase.MoveNext()
           Next
           Return
       End If
       If Index <= 0 Then
           MyBase.Rewind()
           Return
       End If
       MyBase.Rewind()
       ' Index moves reach the zero-based row Index. With Index 2, two moves (i = 0, 1) reach the
       ' third row.
       For i = 0 To Index- 1
           MyBase.MoveNext()
       Next

   End Sub

  Private _joins As JoinsProxy = Nothing
  Public ReadOnly Property Joins() As JoinsProxy
    Get
      If (_joins Is Nothing) Then
        _joins = New JoinsProxy()
        ' SetJoins runs only on the first read, so the query keeps referring to this one
        ' JoinsProxy.
        MyBase.Query.SetJoins(_joins)
      End If
      Return _joins
    End Get
  End Property

End Class
