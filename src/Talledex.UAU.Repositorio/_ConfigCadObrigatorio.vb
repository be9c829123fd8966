' Binds the entity to the ConfigCadObrigatorio table: the constructor sets QuerySource, which the
' loads and command builders use as the table name. Typed properties read and write columns
' through the base class, pairing each MyFields slot with its column name. The s_ properties
' expose the same columns as text, with an empty string standing for NULL. The insert and update
' commands take their parameters in CreateParameters order, and delete uses only the key pair
' Processo_Obrig and Tabela_Obrig. Where, Aggregate and Joins create their helpers on first use
' and reuse them afterwards.
Imports Talledex.UAU.DAL

Public MustInherit Class _ConfigCadObrigatorio
   Inherits Talledex.UAU.DAL.SqlClientEntity

   ''' <summary>
   ''' Created with the object, so Field slots are never shared between two entities.
   ''' </summary>
   Private fields As MyFields = New MyFields()

   ''' <summary>
   ''' QuerySource must be set before any load or command build, since they all read it to name the
   ''' table.
   ''' </summary>
   Public Sub New()
      MyBase.QuerySource = "ConfigCadObrigatorio"
   End Sub

   Public Overrides Sub AddNew()
      MyBase.AddNew()
   End Sub

   ''' <summary>
   ''' No parameter list is needed because the text has no placeholders; the Boolean comes straight
   ''' from LoadFromSql.
   ''' </summary>
   Public Function LoadAll() As Boolean
      Dim paramList As System.Collections.Specialized.ListDictionary = Nothing
      Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, UAUADODB.CommandTypeEnum.adCmdText)
   End Function

   Public Overridable Function LoadByPrimaryKey(ByVal Processo_Obrig As Int16, ByVal Tabela_Obrig As System.String) As Boolean

      Dim paramList As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
      Dim whereClause As System.String = "" 'cuidado
      paramList.Add(Parameters.Processo_Obrig, Processo_Obrig)
      paramList.Add(Parameters.Tabela_Obrig, Tabela_Obrig)
      ' CriaDeclaracaoParametros turns the two key parameters into declaration text that sits
      ' ahead of the SELECT, and the command's values are bound from paramList.
      Dim sqlDeclara As System.String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(paramList)
      sqlDeclara = sqlDeclara + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereClause
      ' whereClause is read only here, after the SELECT text already ends in "WHERE ", so the key
      ' condition from GetWherePrimaryKey lands at the very end of the command.
      whereClause = Me.GetWherePrimaryKey()
      Return MyBase.LoadFromSql(sqlDeclara + whereClause, paramList, UAUADODB.CommandTypeEnum.adCmdText)

   End Function


   ''' <summary>
   ''' Each typed property converts through the base Get and Set pair that matches the column type:
   ''' Short for the SmallInt key, String for the VarChar columns, and DateTime and Byte for the
   ''' last two.
   ''' </summary>
   Public Overridable Property Processo_Obrig As Int16
      Get
         Return MyBase.GetShort(MyBase.GetField(fields.Processo_Obrig, ColumnNames.Processo_Obrig))
      End Get
      Set(ByVal Value As Int16)
         MyBase.SetShort(MyBase.GetField(fields.Processo_Obrig, ColumnNames.Processo_Obrig), Value)
      End Set
   End Property

   Public Overridable Property Tabela_Obrig As System.String
      Get
         Return MyBase.GetString(MyBase.GetField(fields.Tabela_Obrig, ColumnNames.Tabela_Obrig))
      End Get
      Set(ByVal Value As System.String)
         MyBase.SetString(MyBase.GetField(fields.Tabela_Obrig, ColumnNames.Tabela_Obrig), Value)
      End Set
   End Property

   Public Overridable Property Descricao_Obrig As System.String
      Get
         Return MyBase.GetString(MyBase.GetField(fields.Descricao_Obrig, ColumnNames.Descricao_Obrig))
      End Get
      Set(ByVal Value As System.String)
         MyBase.SetString(MyBase.GetField(fields.Descricao_Obrig, ColumnNames.Descricao_Obrig), Value)
      End Set
   End Property

   Public Overridable Property Extensao_Obrig As System.String
      Get
         Return MyBase.GetString(MyBase.GetField(fields.Extensao_Obrig, ColumnNames.Extensao_Obrig))
      End Get
      Set(ByVal Value As System.String)
         MyBase.SetString(MyBase.GetField(fields.Extensao_Obrig, ColumnNames.Extensao_Obrig), Value)
      End Set
   End Property

   Public Overridable Property UsrAlt_Obrig As System.String
      Get
         Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Obrig, ColumnNames.UsrAlt_Obrig))
      End Get
      Set(ByVal Value As System.String)
         MyBase.SetString(MyBase.GetField(fields.UsrAlt_Obrig, ColumnNames.UsrAlt_Obrig), Value)
      End Set
   End Property

   Public Overridable Property DataAlt_Obrig As System.DateTime
      Get
         Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_Obrig, ColumnNames.DataAlt_Obrig))
      End Get
      Set(ByVal Value As System.DateTime)
         MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_Obrig, ColumnNames.DataAlt_Obrig), Value)
      End Set
   End Property

   Public Overridable Property Anexos_Obrig As Byte
      Get
         Return MyBase.GetByte(MyBase.GetField(fields.Anexos_Obrig, ColumnNames.Anexos_Obrig))
      End Get
      Set(ByVal Value As Byte)
         MyBase.SetByte(MyBase.GetField(fields.Anexos_Obrig, ColumnNames.Anexos_Obrig), Value)
      End Set
   End Property


   ''' <summary>
   ''' NULL reads as String.Empty, and writing String.Empty calls SetColumnNull, so "" clears the
   ''' column rather than storing a value. Any other text is parsed by the base SetShortAsString
   ''' helper and assigned through the typed property. Example: setting s_Processo_Obrig to "" nulls
   ''' the column, and the getter then returns "".
   ''' </summary>
   Public Overridable Property s_Processo_Obrig As System.String
      Get
         If MyBase.IsColumnNull(ColumnNames.Processo_Obrig) Then
            Return String.Empty
         Else
            Return MyBase.GetShortAsString(MyBase.GetField(fields.Processo_Obrig, ColumnNames.Processo_Obrig))
         End If
      End Get
      Set(ByVal Value As System.String)
         If String.Empty = value Then
            MyBase.SetColumnNull(ColumnNames.Processo_Obrig)
         Else
            Me.Processo_Obrig = MyBase.SetShortAsString(Value)
         End If
      End Set
   End Property

   ''' <summary>
   ''' For the text columns this means an empty string can never be stored through an s_ property;
   ''' it always becomes NULL.
   ''' </summary>
   Public Overridable Property s_Tabela_Obrig As System.String
      Get
         If MyBase.IsColumnNull(ColumnNames.Tabela_Obrig) Then
            Return String.Empty
         Else
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Tabela_Obrig, ColumnNames.Tabela_Obrig))
         End If
      End Get
      Set(ByVal Value As System.String)
         If String.Empty = value Then
            MyBase.SetColumnNull(ColumnNames.Tabela_Obrig)
         Else
            Me.Tabela_Obrig = MyBase.SetStringAsString(Value)
         End If
      End Set
   End Property

   Public Overridable Property s_Descricao_Obrig As System.String
      Get
         If MyBase.IsColumnNull(ColumnNames.Descricao_Obrig) Then
            Return String.Empty
         Else
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_Obrig, ColumnNames.Descricao_Obrig))
         End If
      End Get
      Set(ByVal Value As System.String)
         If String.Empty = value Then
            MyBase.SetColumnNull(ColumnNames.Descricao_Obrig)
         Else
            Me.Descricao_Obrig = MyBase.SetStringAsString(Value)
         End If
      End Set
   End Property

   Public Overridable Property s_Extensao_Obrig As System.String
      Get
         If MyBase.IsColumnNull(ColumnNames.Extensao_Obrig) Then
            Return String.Empty
         Else
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Extensao_Obrig, ColumnNames.Extensao_Obrig))
         End If
      End Get
      Set(ByVal Value As System.String)
         If String.Empty = value Then
            MyBase.SetColumnNull(ColumnNames.Extensao_Obrig)
         Else
            Me.Extensao_Obrig = MyBase.SetStringAsString(Value)
         End If
      End Set
   End Property

   Public Overridable Property s_UsrAlt_Obrig As System.String
      Get
         If MyBase.IsColumnNull(ColumnNames.UsrAlt_Obrig) Then
            Return String.Empty
         Else
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_Obrig, ColumnNames.UsrAlt_Obrig))
         End If
      End Get
      Set(ByVal Value As System.String)
         If String.Empty = value Then
            MyBase.SetColumnNull(ColumnNames.UsrAlt_Obrig)
         Else
            Me.UsrAlt_Obrig = MyBase.SetStringAsString(Value)
         End If
      End Set
   End Property

   ''' <summary>
   ''' Non-empty date text is parsed by the base SetDateTimeAsString, so the accepted formats are
   ''' those of that helper.
   ''' </summary>
   Public Overridable Property s_DataAlt_Obrig As System.String
      Get
         If MyBase.IsColumnNull(ColumnNames.DataAlt_Obrig) Then
            Return String.Empty
         Else
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_Obrig, ColumnNames.DataAlt_Obrig))
         End If
      End Get
      Set(ByVal Value As System.String)
         If String.Empty = value Then
            MyBase.SetColumnNull(ColumnNames.DataAlt_Obrig)
         Else
            Me.DataAlt_Obrig = MyBase.SetDateTimeAsString(Value)
         End If
      End Set
   End Property

   Public Overridable Property s_Anexos_Obrig As System.String
      Get
         If MyBase.IsColumnNull(ColumnNames.Anexos_Obrig) Then
            Return String.Empty
         Else
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_Obrig, ColumnNames.Anexos_Obrig))
         End If
      End Get
      Set(ByVal Value As System.String)
         If String.Empty = value Then
            MyBase.SetColumnNull(ColumnNames.Anexos_Obrig)
         Else
            Me.Anexos_Obrig = MyBase.SetByteAsString(Value)
         End If
      End Set
   End Property


   ''' <summary>
   ''' Where and Aggregate hand out the same helper object on every read, so conditions or
   ''' aggregates added through one reference are seen through the other for this entity.
   ''' </summary>
   Private _whereClause As WhereClause = Nothing
   Public ReadOnly Property Where() As WhereClause
      Get
         If _whereClause Is _
             Nothing Then _whereClause = New WhereClause(Me)
         Return _whereClause
      End Get
   End Property

   Private _aggregateClause As AggregateClause = Nothing
   Public ReadOnly Property Aggregate() As AggregateClause
      Get
         If _aggregateClause Is _
             Nothing Then _aggregateClause = New AggregateClause(Me)
         Return _aggregateClause
      End Get
   End Property

   ''' <summary>
   ''' Column names come from the parameter names with "@" removed, and each column gets one "?" in
   ''' the same order, so values bind by position. With the seven parameters the text is INSERT INTO
   ''' [ConfigCadObrigatorio] ([Processo_Obrig],...,[Anexos_Obrig]) VALUES (?,?,?,?,?,?,?).
   ''' </summary>
   Protected Overrides Function GetInsertCommand() As UAUADODB.Command
      Dim FieldNames As Text.StringBuilder = New Text.StringBuilder()
      Dim FieldValues As Text.StringBuilder = New Text.StringBuilder()
      Dim p As UAUADODB.Parameter
      Dim cmd As UAUADODB.Command
      cmd = New UAUADODB.Command()
      cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
      Me.CreateParameters(cmd)
      For Each p In cmd.Parameters
         FieldNames.Append("[")
         FieldNames.Append(p.Name.Replace("@", ""))
         FieldNames.Append("],")
         FieldValues.Append("?,")
      Next
      ' ToString(0, Length - 1) drops the comma that the loop leaves at the end. This relies on
      ' CreateParameters appending at least one parameter, since an empty builder would give a
      ' length of -1.
      cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
      Return cmd
   End Function

   ''' <summary>
   ''' GetSQLUpdate receives the full set of seven parameters, in the same order CreateParameters
   ''' gives the insert.
   ''' </summary>
   Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
      Dim cmd As UAUADODB.Command
      cmd = New UAUADODB.Command()
      cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
      Me.CreateParameters(cmd)
      cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
      Return cmd
   End Function

   ''' <summary>
   ''' Only the two key parameters are appended, matching GetPrimaryKeyFields. As in
   ''' LoadByPrimaryKey, their declaration comes before the DELETE, and the condition comes from
   ''' GetWherePrimaryKey.
   ''' </summary>
   Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
      Dim wc As System.Text.StringBuilder = New Text.StringBuilder()
      Dim cmd As UAUADODB.Command
      cmd = New UAUADODB.Command()
      cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
      cmd.Parameters.Append(Parameters.Processo_Obrig)
      cmd.Parameters.Append(Parameters.Tabela_Obrig)

      cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
      cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
      Return cmd
   End Function

   ''' <summary>
   ''' Order matters: GetInsertCommand derives both its column list and its placeholder order from
   ''' this sequence.
   ''' </summary>
   Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
      cmd.Parameters.Append(Parameters.Processo_Obrig)
      cmd.Parameters.Append(Parameters.Tabela_Obrig)
      cmd.Parameters.Append(Parameters.Descricao_Obrig)
      cmd.Parameters.Append(Parameters.Extensao_Obrig)
      cmd.Parameters.Append(Parameters.UsrAlt_Obrig)
      cmd.Parameters.Append(Parameters.DataAlt_Obrig)
      cmd.Parameters.Append(Parameters.Anexos_Obrig)
   End Sub

   ''' <summary>
   ''' The key pair matches the two fields set on the filter infos built in Delete.
   ''' </summary>
   Protected Overrides Function GetPrimaryKeyFields() As String()
      Return New String() {"Processo_Obrig", "Tabela_Obrig"}
   End Function

   ''' <summary>
   ''' Positions the recordset on a zero-based row by rewinding and then stepping forward.
   ''' </summary>
   Public Sub Item(ByVal Index As Integer)
      Dim cont As Integer
      ' At or beyond RowCount it steps RowCount - 1 times. With 10 rows and Index 15 it
      ' makes 9 moves.
      If Index >= MyBase.RowCount Then
         MyBase.Rewind()
         For cont = 0 To (MyBase.RowCount - 2)
            MyBase.MoveNext()
         Next
      Else
         ' Zero or a negative Index only rewinds to the first row. Otherwise it steps Index times:
         ' Index 3 gives three MoveNext calls and lands on zero-based row 3.
         If Index <= 0 Then
            MyBase.Rewind()
         Else
            MyBase.Rewind()
            For cont = 0 To (Index - 1)
               MyBase.MoveNext()
            Next
         End If
      End If
   End Sub
   ''' <summary>
   ''' The first read creates the proxy and registers it once through SetJoins; later reads return
   ''' the same list, so joins added through it reach that query.
   ''' </summary>
   Public ReadOnly Property Joins() As JoinsProxy
      Get
         If (Me._joins Is Nothing) Then
            Me._joins = New JoinsProxy()
            MyBase.Query.SetJoins(Me._joins)
         End If
         Return Me._joins
      End Get
   End Property

   Private _joins As JoinsProxy = Nothing
End Class
