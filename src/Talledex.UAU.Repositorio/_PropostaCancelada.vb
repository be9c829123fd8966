' Maps rows of the PropostaCancelada table onto an entity built on SqlClientEntity, with typed and
' string accessors for its seven columns and ADO-style commands for loading, inserting, updating
' and deleting rows. Loads go through LoadFromSql with a parameter dictionary. Writes use commands
' whose parameters come from the nested Parameters class, and they share the column order set in
' CreateParameters. Info objects enter through AddNew, Insert, Alter and Delete, which validate
' them first, and GetInfoData reads the current row back out. The nested Where, Aggregate and Join
' clause classes register conditions on the entity's shared Query object. Their cached properties
' make sure each column is registered only once until the matching reset is called.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Abstract base for the PropostaCancelada entity. Every query and command it builds targets the
''' table named in QuerySource, which the constructor sets.
''' </summary>
Public MustInherit Class _PropostaCancelada
   Inherits SqlClientEntity

#Region "Where Methods"
   ''' <summary>
   ''' QuerySource has to be set here, before any load or command is built. LoadAll and the
   ''' Get*Command methods all put it straight into their SQL text.
   ''' </summary>
   Public Sub New()
      Me.QuerySource = "PropostaCancelada"
   End Sub

   Public Overrides Sub AddNew()
      MyBase.AddNew()
   End Sub

   ''' <summary>
   ''' Loads every row of the table into this entity. It returns whatever LoadFromSql reports.
   ''' </summary>
   Public Function LoadAll() As Boolean

      Dim parametros As ListDictionary = Nothing

      ' The parameter dictionary is passed as Nothing because the statement has no placeholders.
      Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)

   End Function

   ''' <summary>
   ''' Loads the single row that matches the four-part key. The key values travel as named
   ''' parameters, and the WHERE text comes from the base class's GetWherePrimaryKey.
   ''' </summary>
   Public Overridable Function LoadByPrimaryKey(ByVal Empresa_ppd As Short, ByVal NumProposta_ppd As Integer, ByVal NumPrpBloco_ppd As Integer, ByVal Obra_ppd As String) As Boolean

      ' wherePrimaryKey starts empty, so the concatenation on the next lines adds nothing until
      ' GetWherePrimaryKey fills it in.
      Dim parametros As ListDictionary = New ListDictionary()
      Dim wherePrimaryKey As String = ""

      ' Each entry is keyed by the parameter object from the Parameters class and holds the
      ' caller's value. The declaration text and the base WHERE builder both read from this
      ' dictionary.
      parametros.Add(_PropostaCancelada.Parameters.Empresa_ppd, Empresa_ppd)
      parametros.Add(_PropostaCancelada.Parameters.Obra_ppd, Obra_ppd)
      parametros.Add(_PropostaCancelada.Parameters.NumPrpBloco_ppd, NumPrpBloco_ppd)
      parametros.Add(_PropostaCancelada.Parameters.NumProposta_ppd, NumProposta_ppd)

      ' The SQL starts with a parameter declaration built from the dictionary, and the SELECT is
      ' appended after it, so both go out as one batch.
      Dim sqlExecuteBySelect As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
      sqlExecuteBySelect &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
      ' The key condition is fetched only after the SELECT prefix is built. The next line appends
      ' it to the end of the statement.
      wherePrimaryKey = MyBase.GetWherePrimaryKey()

      ' The final text is the declarations, then SELECT * FROM [PropostaCancelada] WHERE, then the
      ' base-generated key condition. It executes as plain command text.
      Return MyBase.LoadFromSql(sqlExecuteBySelect & wherePrimaryKey, parametros, CommandTypeEnum.adCmdText)
   End Function

#End Region

   ''' <summary>
   ''' Returns a COM-visible object that exposes the column-name constants as properties. The object
   ''' is created on the first call and reused on every later call.
   ''' </summary>
   Public Function ColumnNamesCOM() As PropostaCanceladaColumnNames
      ' A Static local in an instance method keeps one value per entity instance, so each entity
      ' builds its own column-name object exactly once.
      Static objColumnNames As PropostaCanceladaColumnNames
      If objColumnNames Is Nothing Then
         objColumnNames = New PropostaCanceladaColumnNames()
      End If
      Return objColumnNames
   End Function

#Region "Where Clause"
   Private _whereClause As WhereClause = Nothing

   ''' <summary>
   ''' The where clause is created lazily and kept for the life of the entity, so conditions added
   ''' through it build up until WhereClauseReset is called.
   ''' </summary>
   Public ReadOnly Property Where() As WhereClause
      Get
         If _whereClause Is Nothing Then
            _whereClause = New WhereClause(Me)
         End If

         Return _whereClause
      End Get
   End Property
#End Region

#Region "Aggregate Clause"
   Private _aggregateClause As AggregateClause = Nothing

   ''' <summary>
   ''' Works the same way as Where, but for the aggregate clause. The same instance is returned
   ''' until the entity is discarded.
   ''' </summary>
   Public ReadOnly Property Aggregate() As AggregateClause
      Get
         If _aggregateClause Is Nothing Then
            _aggregateClause = New AggregateClause(Me)
         End If

         Return _aggregateClause
      End Get
   End Property
#End Region

   ''' <summary>
   ''' Builds an INSERT whose column list and placeholders both come from CreateParameters. The two
   ''' lists therefore always have the same length and the same order.
   ''' </summary>
   Protected Overrides Function GetInsertCommand() As Command

      Dim cmd As Command = New Command()

      Dim strFields As StringBuilder = New StringBuilder()
      Dim strValues As StringBuilder = New StringBuilder()
      cmd.CommandType = CommandTypeEnum.adCmdText
      ' This fills the command with the seven column parameters. The loop below reads their names
      ' back to build the SQL.
      Me.CreateParameters(cmd)

      ' Each parameter name loses its @ to become a bracketed column name, and each one adds one ?
      ' placeholder. With seven parameters this gives seven columns and seven question marks.
      For Each objParameter As [Parameter] In cmd.Parameters
         strFields.Append("[")
         strFields.Append(objParameter.Name.Replace("@", ""))
         strFields.Append("],")
         strValues.Append("?,")
      Next

      ' ToString(0, Length - 1) drops the trailing comma from each list. For example,
      ' "[Empresa_ppd],[Obra_ppd]," becomes "[Empresa_ppd],[Obra_ppd]", which gives INSERT INTO
      ' [PropostaCancelada] ([Empresa_ppd],...) VALUES (?,...,?).
      cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strFields.ToString(0, strFields.Length - 1), strValues.ToString(0, strValues.Length - 1))

      Return cmd
   End Function


   ''' <summary>
   ''' Builds an UPDATE over the same seven parameters. The base GetSQLUpdate writes the SQL text
   ''' from the parameter collection it is given.
   ''' </summary>
   Protected Overrides Function GetUpdateCommand() As Command
      Dim cmd As Command = New Command()
      cmd.CommandType = CommandTypeEnum.adCmdText
      Me.CreateParameters(cmd)
      ' The parameters must already be in the collection before GetSQLUpdate runs, which is why
      ' CreateParameters is called on the line above.
      cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
      Return cmd
   End Function

   ''' <summary>
   ''' Builds a DELETE that is limited to the four key columns. A parameter declaration comes first,
   ''' followed by the base-generated key condition.
   ''' </summary>
   Protected Overrides Function GetDeleteCommand() As Command
      Dim strFields As StringBuilder = New StringBuilder()
      Dim cmd As Command = New Command()
      cmd.CommandType = CommandTypeEnum.adCmdText
      ' Only the key parameters are added here, because a delete needs no other column values.
      cmd.Parameters.Append(_PropostaCancelada.Parameters.Empresa_ppd)
      cmd.Parameters.Append(_PropostaCancelada.Parameters.Obra_ppd)
      cmd.Parameters.Append(_PropostaCancelada.Parameters.NumPrpBloco_ppd)
      cmd.Parameters.Append(_PropostaCancelada.Parameters.NumProposta_ppd)
      ' The command text begins as the declarations for the parameters just appended, and the
      ' DELETE statement is concatenated after them.
      cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
      cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()

      Return cmd

   End Function

   ''' <summary>
   ''' Sets the single column order that the insert and update commands rely on: the key columns
   ''' come first, then UsrCad_ppd, DataCad_ppd and Obs_ppd.
   ''' </summary>
   Private Sub CreateParameters(ByVal cmd As Command)
      cmd.Parameters.Append(_PropostaCancelada.Parameters.Empresa_ppd)
      cmd.Parameters.Append(_PropostaCancelada.Parameters.Obra_ppd)
      cmd.Parameters.Append(_PropostaCancelada.Parameters.NumPrpBloco_ppd)
      cmd.Parameters.Append(_PropostaCancelada.Parameters.NumProposta_ppd)
      cmd.Parameters.Append(_PropostaCancelada.Parameters.UsrCad_ppd)
      cmd.Parameters.Append(_PropostaCancelada.Parameters.DataCad_ppd)
      cmd.Parameters.Append(_PropostaCancelada.Parameters.Obs_ppd)
   End Sub

   Protected Overrides Function GetPrimaryKeyFields() As String()
      'repetir essa mesma ordem nos parametros do Delete!
      Return New String() {"Empresa_ppd", "NumProposta_ppd", "NumPrpBloco_ppd", "Obra_ppd"}
   End Function

   ''' <summary>
   ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. Out-of-range
   ''' values are clamped to the first or last row, and the method returns nothing.
   ''' </summary>
   Public Sub Item(ByVal Index As Integer)
      Dim i As Integer
      ' When Index is past the end, the cursor stops on the last row. With RowCount = 5 and Index
      ' = 9, the loop runs i = 0 to 3, so there are four MoveNext calls and the cursor lands on
      ' the fifth row. With RowCount = 0, the loop bound is -2, so the cursor only rewinds.
      If Index >= Me.RowCount Then
         Rewind()
         ' Only RowCount - 1 steps are taken, because Rewind already places the cursor on the
         ' first row.
         For i = 0 To Me.RowCount - 2
            MoveNext()
         Next
         ' ir para o ultima instancia da classe;
      ElseIf Index <= 0 Then
         ' ir para o primeira instancia da classe;
         Rewind()
      Else
         'Ir para a posição;
         Rewind()
         ' Index steps from the first row reach row Index. For example, Index = 2 gives two
         ' MoveNext calls and leaves the cursor on the third row.
         For i = 0 To Index - 1
            MoveNext()
         Next
      End If
   End Sub

   '------------ Relacionamento

   Private _joins As JoinsProxy = Nothing
   ''' <summary>
   ''' The join list is created on first use and handed to Query right away, so joins added through
   ''' it take part in the entity's later dynamic queries.
   ''' </summary>
   Public ReadOnly Property Joins() As JoinsProxy
      Get
         If _joins Is Nothing Then
            _joins = New JoinsProxy()
            Query.SetJoins(_joins)
         End If
         Return _joins
      End Get
   End Property

   '---------- Regras de negócio

   Private Sub ValidaDados(ByVal objPropostaCanceladaInfo As PropostaCanceladaInfo)
      ' Every Info object is checked here before AddNew, Insert or Alter touches the data. Throw
      ' with no argument rethrows the original exception and keeps its stack trace.
      Try
         ValidaDadosNotNull(objPropostaCanceladaInfo)
      Catch ex As Exception
         Throw
      End Try
   End Sub

   Private Sub ValidaDELETE(ByVal Empresa_ppd As Short, ByVal NumProposta_ppd As Integer, ByVal NumPrpBloco_ppd As Integer, ByVal Obra_ppd As String)
   End Sub


   ''' <summary>
   ''' Collects the name of every required field that is missing, so one exception can report all of
   ''' them at once instead of stopping at the first.
   ''' </summary>
   Private Sub ValidaDadosNotNull(ByVal objPropostaCanceladaInfo As PropostaCanceladaInfo)
      ' The names build up as a comma-terminated list. If both Obra_ppd and UsrCad_ppd are
      ' Nothing, the list becomes "Obra_ppd,UsrCad_ppd,".
      Dim strException As String = ""
      Try
         If objPropostaCanceladaInfo.Obra_ppd Is Nothing Then
            strException = strException & "Obra_ppd,"
         End If
         If objPropostaCanceladaInfo.UsrCad_ppd Is Nothing Then
            strException = strException & "UsrCad_ppd,"
         End If
         ' DataCad_ppd is a Date, which cannot be Nothing, so it counts as missing when it equals
         ' the midnight value built here.
         If objPropostaCanceladaInfo.DataCad_ppd = CDate("#12:00:00 AM#") Then
            strException = strException & "DataCad_ppd,"
         End If

         ' The exception is raised only when at least one field was listed. Its second argument
         ' carries the comma-separated names.
         If strException <> "" Then
            Throw New ExceptionValoresInvalidos("", strException)
         End If
      Catch ex As Exception
         Throw
      End Try
   End Sub

   ''' <summary>
   ''' Writes an Info object into the loaded rows. If a row with the same key is already loaded,
   ''' that row is overwritten; if not, a new row is appended.
   ''' </summary>
   Public Overloads Sub AddNew(ByVal objPropostaCanceladaInfo As PropostaCanceladaInfo)
      Try
         ValidaDados(objPropostaCanceladaInfo)
         ' With no rows loaded there is nothing to search, so a new row is always added.
         If RowCount <> 0 Then
            ' This positions the cursor on the loaded row that matches the Info object's key, if
            ' there is one. EOF on the next line means no match was found.
            FindByPrimaryKey(objPropostaCanceladaInfo)
            ' When there is a match, no row is added. The assignments below then overwrite the
            ' matching row.
            If DefaultView.EOF Then
               MyBase.AddNew()
            End If
         Else
            MyBase.AddNew()
         End If
         ' Whichever row is current, found or newly added, receives every column value. The key
         ' columns are written too, so a new row gets its key.
         Empresa_ppd = objPropostaCanceladaInfo.Empresa_ppd
         Obra_ppd = objPropostaCanceladaInfo.Obra_ppd
         NumPrpBloco_ppd = objPropostaCanceladaInfo.NumPrpBloco_ppd
         NumProposta_ppd = objPropostaCanceladaInfo.NumProposta_ppd
         UsrCad_ppd = objPropostaCanceladaInfo.UsrCad_ppd
         DataCad_ppd = objPropostaCanceladaInfo.DataCad_ppd
         ' Obs_ppd is the only optional column. A null in the Info object is copied across as a
         ' null column, not as a string.
         If objPropostaCanceladaInfo.IsColumnNull(objPropostaCanceladaInfo.ColumnNames().Obs_ppd) Then
            SetColumnNull(objPropostaCanceladaInfo.ColumnNames().Obs_ppd)
         Else
            Obs_ppd = objPropostaCanceladaInfo.Obs_ppd
         End If
      Catch ex As Exception
         Throw
      End Try
   End Sub


   ''' <summary>
   ''' Validates the Info object first, so an invalid one never reaches MyBase.Insert.
   ''' </summary>
   Public Sub Insert(ByVal objPropostaCanceladaInfo As PropostaCanceladaInfo)
      Try
         ValidaDados(objPropostaCanceladaInfo)
         MyBase.Insert(objPropostaCanceladaInfo)
      Catch ex As Exception
         Throw
      End Try
   End Sub

   ''' <summary>
   ''' Validates first, just as Insert does, and then hands the Info object to MyBase.Alter.
   ''' </summary>
   Public Sub Alter(ByVal objPropostaCanceladaInfo As PropostaCanceladaInfo)
      Try
         ValidaDados(objPropostaCanceladaInfo)
         MyBase.Alter(objPropostaCanceladaInfo)
      Catch ex As Exception
         Throw
      End Try
   End Sub

   ''' <summary>
   ''' A convenience overload that packs the four key values into a fresh Info object and sends it
   ''' to the Info-based Delete.
   ''' </summary>
   Public Sub Delete(ByVal Empresa_ppd As Short, ByVal NumProposta_ppd As Integer, ByVal NumPrpBloco_ppd As Integer, ByVal Obra_ppd As String)
      Try
         ValidaDELETE(Empresa_ppd, NumProposta_ppd, NumPrpBloco_ppd, Obra_ppd)

         Dim objPropostaCanceladaInfo As PropostaCanceladaInfo = New PropostaCanceladaInfo
         objPropostaCanceladaInfo.Empresa_ppd = Empresa_ppd
         objPropostaCanceladaInfo.Obra_ppd = Obra_ppd
         objPropostaCanceladaInfo.NumPrpBloco_ppd = NumPrpBloco_ppd
         objPropostaCanceladaInfo.NumProposta_ppd = NumProposta_ppd

         ' Only the key fields are set on this Info object. The other columns stay at their
         ' defaults.
         Delete(objPropostaCanceladaInfo)
      Catch ex As Exception
         Throw
      End Try
   End Sub

   ''' <summary>
   ''' Deletes through the base class and then removes the same row from the rows loaded here, so
   ''' the in-memory data matches the delete.
   ''' </summary>
   Public Sub Delete(ByVal objPropostaCanceladaInfo As PropostaCanceladaInfo)
      Dim EntidadePropostaCancelada As New PropostaCancelada
      Try
         ValidaDELETE(objPropostaCanceladaInfo.Empresa_ppd, objPropostaCanceladaInfo.NumProposta_ppd, objPropostaCanceladaInfo.NumPrpBloco_ppd, objPropostaCanceladaInfo.Obra_ppd)
         ' The base delete runs first. If it throws, the local rows are left untouched.
         MyBase.Delete(objPropostaCanceladaInfo)

         ' When no rows are loaded there is nothing to remove, and the cursor or filter
         ' bookkeeping is skipped.
         If RowCount <> 0 Then

            ' FindByPrimaryKey moves the cursor and may change the filter. Saving their state here
            ' lets the code restore it after the removal.
            ArmazenarPosicaoEFiltro()

            Dim objPKPropostaCanceladaInfo As New PropostaCanceladaInfo
            objPKPropostaCanceladaInfo.Empresa_ppd = objPropostaCanceladaInfo.Empresa_ppd
            objPKPropostaCanceladaInfo.Obra_ppd = objPropostaCanceladaInfo.Obra_ppd
            objPKPropostaCanceladaInfo.NumPrpBloco_ppd = objPropostaCanceladaInfo.NumPrpBloco_ppd
            objPKPropostaCanceladaInfo.NumProposta_ppd = objPropostaCanceladaInfo.NumProposta_ppd

            ' A fresh Info object that holds only the key is used for the search, so the lookup
            ' depends only on the four key fields.
            FindByPrimaryKey(objPKPropostaCanceladaInfo)

            ' A row is removed only when a match was found. The removal and AcceptChanges both act
            ' on the current row.
            If Not (Me.DefaultView.EOF) Then
               Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
               Me.AcceptChanges(AffectEnum.adAffectCurrent)
            End If

            ' Restoring here gives the caller back the cursor position and filter that were in
            ' effect before the delete.
            RestaurarPosicaoFiltro()
         End If
      Catch ex As Exception
         Throw
      End Try
   End Sub

   Public Function GetInfoData() As PropostaCanceladaInfo
      Dim objPropostaCanceladaInfo As New PropostaCanceladaInfo

      ' This condition is false when BOF or EOF is set, which means the recordset has no
      ' current row. In that case the Info object comes back with its default values.
      If Not (DefaultView.EOF) AndAlso Not (DefaultView.BOF) Then
         objPropostaCanceladaInfo.Empresa_ppd = Empresa_ppd
         objPropostaCanceladaInfo.Obra_ppd = Obra_ppd
         objPropostaCanceladaInfo.NumPrpBloco_ppd = NumPrpBloco_ppd
         objPropostaCanceladaInfo.NumProposta_ppd = NumProposta_ppd
         objPropostaCanceladaInfo.UsrCad_ppd = UsrCad_ppd
         objPropostaCanceladaInfo.DataCad_ppd = DataCad_ppd
         ' Obs_ppd is copied only when it is not null, so a null column leaves the Info object's
         ' Obs_ppd at its default value.
         If Not IsColumnNull(ColumnNames.Obs_ppd) Then
            objPropostaCanceladaInfo.Obs_ppd = Obs_ppd
         End If
      End If
      Return objPropostaCanceladaInfo
   End Function

#Region "Parameters"
   ''' <summary>
   ''' Factory properties for the ADO parameters. Each read calls CriaADODBAParameter with the
   ''' column's @ name, its SQL type and its size.
   ''' </summary>
   <ComVisible(False)> _
   Public Class Parameters

      Public Shared ReadOnly Property Empresa_ppd() As Parameter
         Get
            ' Size 0 is passed for the fixed-size types (SmallInt, Int and DateTime). Only the
            ' VarChar columns give a length: 5, 8 or 255.
            Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ppd", SqlDbType.SmallInt, 0)
         End Get
      End Property

      Public Shared ReadOnly Property Obra_ppd() As Parameter
         Get
            Return UAUADODBUtil.CriaADODBAParameter("@Obra_ppd", SqlDbType.VarChar, 5)
         End Get
      End Property

      Public Shared ReadOnly Property NumPrpBloco_ppd() As Parameter
         Get
            Return UAUADODBUtil.CriaADODBAParameter("@NumPrpBloco_ppd", SqlDbType.Int, 0)
         End Get
      End Property

      Public Shared ReadOnly Property NumProposta_ppd() As Parameter
         Get
            Return UAUADODBUtil.CriaADODBAParameter("@NumProposta_ppd", SqlDbType.Int, 0)
         End Get
      End Property

      Public Shared ReadOnly Property UsrCad_ppd() As Parameter
         Get
            Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ppd", SqlDbType.VarChar, 8)
         End Get
      End Property

      Public Shared ReadOnly Property DataCad_ppd() As Parameter
         Get
            Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ppd", SqlDbType.DateTime, 0)
         End Get
      End Property

      Public Shared ReadOnly Property Obs_ppd() As Parameter
         Get
            Return UAUADODBUtil.CriaADODBAParameter("@Obs_ppd", SqlDbType.VarChar, 255)
         End Get
      End Property

   End Class
#End Region

#Region "ColumnNames"
   ''' <summary>
   ''' These constant column names are the keys used by IsColumnNull, SetColumnNull, GetField and
   ''' the clause classes.
   ''' </summary>
   <ComVisible(False)> _
   Public Class ColumnNames
      Public Const Empresa_ppd As String = "Empresa_ppd"
      Public Const Obra_ppd As String = "Obra_ppd"
      Public Const NumPrpBloco_ppd As String = "NumPrpBloco_ppd"
      Public Const NumProposta_ppd As String = "NumProposta_ppd"
      Public Const UsrCad_ppd As String = "UsrCad_ppd"
      Public Const DataCad_ppd As String = "DataCad_ppd"
      Public Const Obs_ppd As String = "Obs_ppd"

   End Class
#End Region

   ''' <summary>
   ''' A COM-visible wrapper that returns the same strings as the ColumnNames constants. It is what
   ''' ColumnNamesCOM returns.
   ''' </summary>
   <Global.Microsoft.VisualBasic.ComClass()>
   Public Class PropostaCanceladaColumnNames

#Region "ColumnNames"
      Public ReadOnly Property Empresa_ppd() As String
         Get
            Return _PropostaCancelada.ColumnNames.Empresa_ppd
         End Get
      End Property

      Public ReadOnly Property Obra_ppd() As String
         Get
            Return _PropostaCancelada.ColumnNames.Obra_ppd
         End Get
      End Property

      Public ReadOnly Property NumPrpBloco_ppd() As String
         Get
            Return _PropostaCancelada.ColumnNames.NumPrpBloco_ppd
         End Get
      End Property

      Public ReadOnly Property NumProposta_ppd() As String
         Get
            Return _PropostaCancelada.ColumnNames.NumProposta_ppd
         End Get
      End Property

      Public ReadOnly Property UsrCad_ppd() As String
         Get
            Return _PropostaCancelada.ColumnNames.UsrCad_ppd
         End Get
      End Property

      Public ReadOnly Property DataCad_ppd() As String
         Get
            Return _PropostaCancelada.ColumnNames.DataCad_ppd
         End Get
      End Property

      Public ReadOnly Property Obs_ppd() As String
         Get
            Return _PropostaCancelada.ColumnNames.Obs_ppd
         End Get
      End Property

#End Region

   End Class

   ''' <summary>
   ''' Holds one Field slot per column. Each typed property passes its slot to GetField together
   ''' with the column name.
   ''' </summary>
   Private Class MyFields

      Public Property Empresa_ppd() As Field
         Get
            Return _Empresa_ppd
         End Get
         Set(ByVal value As Field)
            _Empresa_ppd = value
         End Set
      End Property
      Private _Empresa_ppd As Field

      Public Property Obra_ppd() As Field
         Get
            Return _Obra_ppd
         End Get
         Set(ByVal value As Field)
            _Obra_ppd = value
         End Set
      End Property
      Private _Obra_ppd As Field

      Public Property NumPrpBloco_ppd() As Field
         Get
            Return _NumPrpBloco_ppd
         End Get
         Set(ByVal value As Field)
            _NumPrpBloco_ppd = value
         End Set
      End Property
      Private _NumPrpBloco_ppd As Field

      Public Property NumProposta_ppd() As Field
         Get
            Return _NumProposta_ppd
         End Get
         Set(ByVal value As Field)
            _NumProposta_ppd = value
         End Set
      End Property
      Private _NumProposta_ppd As Field

      Public Property UsrCad_ppd() As Field
         Get
            Return _UsrCad_ppd
         End Get
         Set(ByVal value As Field)
            _UsrCad_ppd = value
         End Set
      End Property
      Private _UsrCad_ppd As Field

      Public Property DataCad_ppd() As Field
         Get
            Return _DataCad_ppd
         End Get
         Set(ByVal value As Field)
            _DataCad_ppd = value
         End Set
      End Property
      Private _DataCad_ppd As Field

      Public Property Obs_ppd() As Field
         Get
            Return _Obs_ppd
         End Get
         Set(ByVal value As Field)
            _Obs_ppd = value
         End Set
      End Property
      Private _Obs_ppd As Field


   End Class
   ''' <summary>
   ''' One instance per entity, shared by every typed and string property below.
   ''' </summary>
   Private fields As MyFields = New MyFields()


#Region "String Properties"

   ''' <summary>
   ''' The string properties map a null column to an empty string and back again. Other text is
   ''' converted and passed to the typed property.
   ''' </summary>
   Public Overridable Property s_Empresa_ppd() As String
      Get
         If IsColumnNull(ColumnNames.Empresa_ppd) Then
            Return String.Empty
         Else
            Return GetShortAsString(GetField(fields.Empresa_ppd, ColumnNames.Empresa_ppd))
         End If
      End Get
      Set(ByVal value As String)
         ' Assigning an empty string stores a database null and never a value. Reading the
         ' property back then returns an empty string.
         If String.Empty = value Then
            SetColumnNull(ColumnNames.Empresa_ppd)
         Else
            ' Non-empty text such as "12" is converted by SetShortAsString and written through the
            ' typed Empresa_ppd setter. The other string properties use their own converters in
            ' the same way.
            Empresa_ppd = SetShortAsString(value)
         End If
      End Set
   End Property

   Public Overridable Property s_Obra_ppd() As String
      Get
         If IsColumnNull(ColumnNames.Obra_ppd) Then
            Return String.Empty
         Else
            Return GetStringAsString(GetField(fields.Obra_ppd, ColumnNames.Obra_ppd))
         End If
      End Get
      Set(ByVal value As String)
         If String.Empty = value Then
            SetColumnNull(ColumnNames.Obra_ppd)
         Else
            Obra_ppd = SetStringAsString(value)
         End If
      End Set
   End Property

   Public Overridable Property s_NumPrpBloco_ppd() As String
      Get
         If IsColumnNull(ColumnNames.NumPrpBloco_ppd) Then
            Return String.Empty
         Else
            Return GetIntegerAsString(GetField(fields.NumPrpBloco_ppd, ColumnNames.NumPrpBloco_ppd))
         End If
      End Get
      Set(ByVal value As String)
         If String.Empty = value Then
            SetColumnNull(ColumnNames.NumPrpBloco_ppd)
         Else
            NumPrpBloco_ppd = SetIntegerAsString(value)
         End If
      End Set
   End Property

   Public Overridable Property s_NumProposta_ppd() As String
      Get
         If IsColumnNull(ColumnNames.NumProposta_ppd) Then
            Return String.Empty
         Else
            Return GetIntegerAsString(GetField(fields.NumProposta_ppd, ColumnNames.NumProposta_ppd))
         End If
      End Get
      Set(ByVal value As String)
         If String.Empty = value Then
            SetColumnNull(ColumnNames.NumProposta_ppd)
         Else
            NumProposta_ppd = SetIntegerAsString(value)
         End If
      End Set
   End Property

   Public Overridable Property s_UsrCad_ppd() As String
      Get
         If IsColumnNull(ColumnNames.UsrCad_ppd) Then
            Return String.Empty
         Else
            Return GetStringAsString(GetField(fields.UsrCad_ppd, ColumnNames.UsrCad_ppd))
         End If
      End Get
      Set(ByVal value As String)
         If String.Empty = value Then
            SetColumnNull(ColumnNames.UsrCad_ppd)
         Else
            UsrCad_ppd = SetStringAsString(value)
         End If
      End Set
   End Property

   Public Overridable Property s_DataCad_ppd() As String
      Get
         If IsColumnNull(ColumnNames.DataCad_ppd) Then
            Return String.Empty
         Else
            Return GetDateTimeAsString(GetField(fields.DataCad_ppd, ColumnNames.DataCad_ppd))
         End If
      End Get
      Set(ByVal value As String)
         If String.Empty = value Then
            SetColumnNull(ColumnNames.DataCad_ppd)
         Else
            DataCad_ppd = SetDateTimeAsString(value)
         End If
      End Set
   End Property

   Public Overridable Property s_Obs_ppd() As String
      Get
         If IsColumnNull(ColumnNames.Obs_ppd) Then
            Return String.Empty
         Else
            Return GetStringAsString(GetField(fields.Obs_ppd, ColumnNames.Obs_ppd))
         End If
      End Get
      Set(ByVal value As String)
         If String.Empty = value Then
            SetColumnNull(ColumnNames.Obs_ppd)
         Else
            Obs_ppd = SetStringAsString(value)
         End If
      End Set
   End Property


#End Region

#Region "Foreign Key Properties"

#End Region

   ''' <summary>
   ''' The typed accessors read and write the current row through the base Get/Set helpers, using
   ''' the Field that GetField resolves for each column.
   ''' </summary>
   Public Overridable Property Empresa_ppd() As Short
      Get
         Return GetShort(GetField(fields.Empresa_ppd, ColumnNames.Empresa_ppd))
      End Get
      Set(ByVal Value As Short)
         SetShort(GetField(fields.Empresa_ppd, ColumnNames.Empresa_ppd), Value)
      End Set
   End Property

   Public Overridable Property Obra_ppd() As String
      Get
         Return GetString(GetField(fields.Obra_ppd, ColumnNames.Obra_ppd))
      End Get
      Set(ByVal Value As String)
         SetString(GetField(fields.Obra_ppd, ColumnNames.Obra_ppd), Value)
      End Set
   End Property

   Public Overridable Property NumPrpBloco_ppd() As Integer
      Get
         Return GetInteger(GetField(fields.NumPrpBloco_ppd, ColumnNames.NumPrpBloco_ppd))
      End Get
      Set(ByVal Value As Integer)
         SetInteger(GetField(fields.NumPrpBloco_ppd, ColumnNames.NumPrpBloco_ppd), Value)
      End Set
   End Property

   Public Overridable Property NumProposta_ppd() As Integer
      Get
         Return GetInteger(GetField(fields.NumProposta_ppd, ColumnNames.NumProposta_ppd))
      End Get
      Set(ByVal Value As Integer)
         SetInteger(GetField(fields.NumProposta_ppd, ColumnNames.NumProposta_ppd), Value)
      End Set
   End Property

   Public Overridable Property UsrCad_ppd() As String
      Get
         Return GetString(GetField(fields.UsrCad_ppd, ColumnNames.UsrCad_ppd))
      End Get
      Set(ByVal Value As String)
         SetString(GetField(fields.UsrCad_ppd, ColumnNames.UsrCad_ppd), Value)
      End Set
   End Property

   Public Overridable Property DataCad_ppd() As Date
      Get
         Return GetDateTime(GetField(fields.DataCad_ppd, ColumnNames.DataCad_ppd))
      End Get
      Set(ByVal Value As Date)
         SetDateTime(GetField(fields.DataCad_ppd, ColumnNames.DataCad_ppd), Value)
      End Set
   End Property

   Public Overridable Property Obs_ppd() As String
      Get
         Return GetString(GetField(fields.Obs_ppd, ColumnNames.Obs_ppd))
      End Get
      Set(ByVal Value As String)
         SetString(GetField(fields.Obs_ppd, ColumnNames.Obs_ppd), Value)
      End Set
   End Property


#Region "WhereClause"
   ''' <summary>
   ''' Builds equality conditions on this table's columns and registers them on the entity's Query
   ''' under QuerySource.
   ''' </summary>
   <ComVisible(False)> _
   Public Class WhereClause

      Public Sub New(ByVal entity As BusinessEntity)
         Me._entity = entity
      End Sub

      ''' <summary>
      ''' The tear-off is created once per clause and then reused.
      ''' </summary>
      Public ReadOnly Property TearOff() As TearOffWhereParameter
         Get
            If _tearOff Is Nothing Then
               _tearOff = New TearOffWhereParameter(Me)
            End If
            Return _tearOff
         End Get
      End Property

#Region "TearOff's class"
      <ComVisible(False)> _
      Public Class TearOffWhereParameter

         Public Sub New(ByVal clause As WhereClause)
            Me._clause = clause
         End Sub

         Public ReadOnly Property Empresa_ppd() As WhereParameter
            Get
               ' Each read creates a new equality condition, so reading it twice registers two
               ' conditions. The cached properties further down prevent this for normal use.
               Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ppd, Parameters.Empresa_ppd, WhereParameter.Operand.Equal)
               ' Registration happens as a side effect of reading the property. The condition is
               ' added to the query before the caller sets its value.
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
            End Get
         End Property

         Public ReadOnly Property Obra_ppd() As WhereParameter
            Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ppd, Parameters.Obra_ppd, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
            End Get
         End Property

         Public ReadOnly Property NumPrpBloco_ppd() As WhereParameter
            Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPrpBloco_ppd, Parameters.NumPrpBloco_ppd, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
            End Get
         End Property

         Public ReadOnly Property NumProposta_ppd() As WhereParameter
            Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProposta_ppd, Parameters.NumProposta_ppd, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
            End Get
         End Property

         Public ReadOnly Property UsrCad_ppd() As WhereParameter
            Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ppd, Parameters.UsrCad_ppd, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
            End Get
         End Property

         Public ReadOnly Property DataCad_ppd() As WhereParameter
            Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ppd, Parameters.DataCad_ppd, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
            End Get
         End Property

         Public ReadOnly Property Obs_ppd() As WhereParameter
            Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_ppd, Parameters.Obs_ppd, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
               Return where
            End Get
         End Property


         Private _clause As WhereClause
      End Class
#End Region

      ''' <summary>
      ''' Caches the tear-off's condition, so repeated reads return the same registered parameter
      ''' and nothing is added twice.
      ''' </summary>
      Public ReadOnly Property Empresa_ppd() As WhereParameter
         Get
            If _Empresa_ppd_W Is Nothing Then
               _Empresa_ppd_W = TearOff.Empresa_ppd
            End If
            Return _Empresa_ppd_W
         End Get
      End Property

      Public ReadOnly Property Obra_ppd() As WhereParameter
         Get
            If _Obra_ppd_W Is Nothing Then
               _Obra_ppd_W = TearOff.Obra_ppd
            End If
            Return _Obra_ppd_W
         End Get
      End Property

      Public ReadOnly Property NumPrpBloco_ppd() As WhereParameter
         Get
            If _NumPrpBloco_ppd_W Is Nothing Then
               _NumPrpBloco_ppd_W = TearOff.NumPrpBloco_ppd
            End If
            Return _NumPrpBloco_ppd_W
         End Get
      End Property

      Public ReadOnly Property NumProposta_ppd() As WhereParameter
         Get
            If _NumProposta_ppd_W Is Nothing Then
               _NumProposta_ppd_W = TearOff.NumProposta_ppd
            End If
            Return _NumProposta_ppd_W
         End Get
      End Property

      Public ReadOnly Property UsrCad_ppd() As WhereParameter
         Get
            If _UsrCad_ppd_W Is Nothing Then
               _UsrCad_ppd_W = TearOff.UsrCad_ppd
            End If
            Return _UsrCad_ppd_W
         End Get
      End Property

      Public ReadOnly Property DataCad_ppd() As WhereParameter
         Get
            If _DataCad_ppd_W Is Nothing Then
               _DataCad_ppd_W = TearOff.DataCad_ppd
            End If
            Return _DataCad_ppd_W
         End Get
      End Property

      Public ReadOnly Property Obs_ppd() As WhereParameter
         Get
            If _Obs_ppd_W Is Nothing Then
               _Obs_ppd_W = TearOff.Obs_ppd
            End If
            Return _Obs_ppd_W
         End Get
      End Property

      Private _Empresa_ppd_W As WhereParameter = Nothing
      Private _Obra_ppd_W As WhereParameter = Nothing
      Private _NumPrpBloco_ppd_W As WhereParameter = Nothing
      Private _NumProposta_ppd_W As WhereParameter = Nothing
      Private _UsrCad_ppd_W As WhereParameter = Nothing
      Private _DataCad_ppd_W As WhereParameter = Nothing
      Private _Obs_ppd_W As WhereParameter = Nothing

      ''' <summary>
      ''' Clears the cached conditions and empties the query's where list. The next property read
      ''' then creates and registers a new condition.
      ''' </summary>
      Public Sub WhereClauseReset()

         _Empresa_ppd_W = Nothing
         _Obra_ppd_W = Nothing
         _NumPrpBloco_ppd_W = Nothing
         _NumProposta_ppd_W = Nothing
         _UsrCad_ppd_W = Nothing
         _DataCad_ppd_W = Nothing
         _Obs_ppd_W = Nothing
         ' Both the caches and the query must be cleared together. If only the caches were
         ' cleared, the old conditions would stay in the query next to the new ones.
         Me._entity.Query.FlushWhereParameters()

      End Sub

      Private _entity As BusinessEntity
      Private _tearOff As TearOffWhereParameter
   End Class
#End Region

#Region "Aggregate Clause"
   ''' <summary>
   ''' Builds aggregate parameters on this table's columns and adds them to the entity's Query. It
   ''' is structured the same way as WhereClause.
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

         Public ReadOnly Property Empresa_ppd() As AggregateParameter
            Get
               ' Each read creates and adds a new AggregateParameter. The cached properties below
               ' keep it to one per column.
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ppd, Parameters.Empresa_ppd)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
            End Get
         End Property

         Public ReadOnly Property Obra_ppd() As AggregateParameter
            Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_ppd, Parameters.Obra_ppd)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
            End Get
         End Property

         Public ReadOnly Property NumPrpBloco_ppd() As AggregateParameter
            Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPrpBloco_ppd, Parameters.NumPrpBloco_ppd)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
            End Get
         End Property

         Public ReadOnly Property NumProposta_ppd() As AggregateParameter
            Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProposta_ppd, Parameters.NumProposta_ppd)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
            End Get
         End Property

         Public ReadOnly Property UsrCad_ppd() As AggregateParameter
            Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ppd, Parameters.UsrCad_ppd)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
            End Get
         End Property

         Public ReadOnly Property DataCad_ppd() As AggregateParameter
            Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ppd, Parameters.DataCad_ppd)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
            End Get
         End Property

         Public ReadOnly Property Obs_ppd() As AggregateParameter
            Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_ppd, Parameters.Obs_ppd)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
            End Get
         End Property


         Private _clause As AggregateClause
      End Class
#End Region

#Region "AggregateParameter Properties"
      ''' <summary>
      ''' This returns the cached aggregate parameter, so the tear-off adds only one per column
      ''' until AggregateClauseReset is called.
      ''' </summary>
      Public ReadOnly Property Empresa_ppd() As AggregateParameter
         Get
            If _Empresa_ppd_W Is Nothing Then
               _Empresa_ppd_W = TearOff.Empresa_ppd
            End If
            Return _Empresa_ppd_W
         End Get
      End Property

      Public ReadOnly Property Obra_ppd() As AggregateParameter
         Get
            If _Obra_ppd_W Is Nothing Then
               _Obra_ppd_W = TearOff.Obra_ppd
            End If
            Return _Obra_ppd_W
         End Get
      End Property

      Public ReadOnly Property NumPrpBloco_ppd() As AggregateParameter
         Get
            If _NumPrpBloco_ppd_W Is Nothing Then
               _NumPrpBloco_ppd_W = TearOff.NumPrpBloco_ppd
            End If
            Return _NumPrpBloco_ppd_W
         End Get
      End Property

      Public ReadOnly Property NumProposta_ppd() As AggregateParameter
         Get
            If _NumProposta_ppd_W Is Nothing Then
               _NumProposta_ppd_W = TearOff.NumProposta_ppd
            End If
            Return _NumProposta_ppd_W
         End Get
      End Property

      Public ReadOnly Property UsrCad_ppd() As AggregateParameter
         Get
            If _UsrCad_ppd_W Is Nothing Then
               _UsrCad_ppd_W = TearOff.UsrCad_ppd
            End If
            Return _UsrCad_ppd_W
         End Get
      End Property

      Public ReadOnly Property DataCad_ppd() As AggregateParameter
         Get
            If _DataCad_ppd_W Is Nothing Then
               _DataCad_ppd_W = TearOff.DataCad_ppd
            End If
            Return _DataCad_ppd_W
         End Get
      End Property

      Public ReadOnly Property Obs_ppd() As AggregateParameter
         Get
            If _Obs_ppd_W Is Nothing Then
               _Obs_ppd_W = TearOff.Obs_ppd
            End If
            Return _Obs_ppd_W
         End Get
      End Property
#End Region

      Private _Empresa_ppd_W As AggregateParameter = Nothing
      Private _Obra_ppd_W As AggregateParameter = Nothing
      Private _NumPrpBloco_ppd_W As AggregateParameter = Nothing
      Private _NumProposta_ppd_W As AggregateParameter = Nothing
      Private _UsrCad_ppd_W As AggregateParameter = Nothing
      Private _DataCad_ppd_W As AggregateParameter = Nothing
      Private _Obs_ppd_W As AggregateParameter = Nothing
      ''' <summary>
      ''' Clears the cached parameters and flushes the query's aggregate list, so the next read
      ''' starts clean.
      ''' </summary>
      Public Sub AggregateClauseReset()

         _Empresa_ppd_W = Nothing
         _Obra_ppd_W = Nothing
         _NumPrpBloco_ppd_W = Nothing
         _NumProposta_ppd_W = Nothing
         _UsrCad_ppd_W = Nothing
         _DataCad_ppd_W = Nothing
         _Obs_ppd_W = Nothing
         Me._entity.Query.FlushAggregateParameters()

      End Sub

      Private _entity As BusinessEntity
      Private _tearOff As TearOffAggregateParameter
   End Class
#End Region

#Region "JoinParameter TearOff's"
   ''' <summary>
   ''' Wraps one JoinParameter so that join conditions can be attached by column name or through
   ''' explicit parameters.
   ''' </summary>
   <ComVisible(False)> _
   Public Class JoinClause

      <ComVisible(False)> _
      Public Class TearOffJoinParameter

         ''' <summary>
         ''' Works directly on the given JoinParameter. Conditions added through this class are
         ''' stored in that parameter's JoinConditions dictionary.
         ''' </summary>
         Public Sub New(ByVal clause As JoinParameter)
            Me._clause = clause
         End Sub


         Public ReadOnly Property Empresa_ppd() As JoinCondition
            Get
               Dim where As JoinCondition
               ' The dictionary lookup by column name returns an existing condition when there is
               ' one. This means even a new tear-off or JoinClause instance reuses earlier
               ' conditions.
               If (_clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ppd)) Then
                  where = _clause.JoinConditions(ColumnNames.Empresa_ppd)
               Else
                  ' A new condition is tied to the PropostaCancelada table and compares for
                  ' equality. It is added to the dictionary so that later lookups find it.
                  where = New JoinCondition(ColumnNames.Empresa_ppd, _PropostaCancelada.Parameters.Empresa_ppd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaCancelada")
                  _clause.AddJoinCondition(where)
               End If
               Return where
            End Get
         End Property

         Public ReadOnly Property Obra_ppd() As JoinCondition
            Get
               Dim where As JoinCondition
               If (_clause.JoinConditions.ContainsKey(ColumnNames.Obra_ppd)) Then
                  where = _clause.JoinConditions(ColumnNames.Obra_ppd)
               Else
                  where = New JoinCondition(ColumnNames.Obra_ppd, _PropostaCancelada.Parameters.Obra_ppd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaCancelada")
                  _clause.AddJoinCondition(where)
               End If
               Return where
            End Get
         End Property

         Public ReadOnly Property NumPrpBloco_ppd() As JoinCondition
            Get
               Dim where As JoinCondition
               If (_clause.JoinConditions.ContainsKey(ColumnNames.NumPrpBloco_ppd)) Then
                  where = _clause.JoinConditions(ColumnNames.NumPrpBloco_ppd)
               Else
                  where = New JoinCondition(ColumnNames.NumPrpBloco_ppd, _PropostaCancelada.Parameters.NumPrpBloco_ppd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaCancelada")
                  _clause.AddJoinCondition(where)
               End If
               Return where
            End Get
         End Property

         Public ReadOnly Property NumProposta_ppd() As JoinCondition
            Get
               Dim where As JoinCondition
               If (_clause.JoinConditions.ContainsKey(ColumnNames.NumProposta_ppd)) Then
                  where = _clause.JoinConditions(ColumnNames.NumProposta_ppd)
               Else
                  where = New JoinCondition(ColumnNames.NumProposta_ppd, _PropostaCancelada.Parameters.NumProposta_ppd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaCancelada")
                  _clause.AddJoinCondition(where)
               End If
               Return where
            End Get
         End Property

         Public ReadOnly Property UsrCad_ppd() As JoinCondition
            Get
               Dim where As JoinCondition
               If (_clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_ppd)) Then
                  where = _clause.JoinConditions(ColumnNames.UsrCad_ppd)
               Else
                  where = New JoinCondition(ColumnNames.UsrCad_ppd, _PropostaCancelada.Parameters.UsrCad_ppd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaCancelada")
                  _clause.AddJoinCondition(where)
               End If
               Return where
            End Get
         End Property

         Public ReadOnly Property DataCad_ppd() As JoinCondition
            Get
               Dim where As JoinCondition
               If (_clause.JoinConditions.ContainsKey(ColumnNames.DataCad_ppd)) Then
                  where = _clause.JoinConditions(ColumnNames.DataCad_ppd)
               Else
                  where = New JoinCondition(ColumnNames.DataCad_ppd, _PropostaCancelada.Parameters.DataCad_ppd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaCancelada")
                  _clause.AddJoinCondition(where)
               End If
               Return where
            End Get
         End Property

         Public ReadOnly Property Obs_ppd() As JoinCondition
            Get
               Dim where As JoinCondition
               If (_clause.JoinConditions.ContainsKey(ColumnNames.Obs_ppd)) Then
                  where = _clause.JoinConditions(ColumnNames.Obs_ppd)
               Else
                  where = New JoinCondition(ColumnNames.Obs_ppd, _PropostaCancelada.Parameters.Obs_ppd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaCancelada")
                  _clause.AddJoinCondition(where)
               End If
               Return where
            End Get
         End Property


         Private _clause As JoinParameter
      End Class

      ''' <summary>
      ''' Instances are created on each JoinsProxy lookup. The cached condition fields below
      ''' therefore last only as long as one JoinClause instance.
      ''' </summary>
      Public Sub New(ByVal JParameter As JoinParameter)
         Me._joinparameter = JParameter
      End Sub

      ''' <summary>
      ''' The tear-off is built on first use around the same JoinParameter and kept for later reads.
      ''' </summary>
      Public ReadOnly Property TearOff() As TearOffJoinParameter
         Get
            If _tearOff Is Nothing Then
               _tearOff = New TearOffJoinParameter(_joinparameter)
            End If
            Return _tearOff
         End Get
      End Property

      Private _Empresa_ppd_J As JoinCondition = Nothing
      Private _Obra_ppd_J As JoinCondition = Nothing
      Private _NumPrpBloco_ppd_J As JoinCondition = Nothing
      Private _NumProposta_ppd_J As JoinCondition = Nothing
      Private _UsrCad_ppd_J As JoinCondition = Nothing
      Private _DataCad_ppd_J As JoinCondition = Nothing
      Private _Obs_ppd_J As JoinCondition = Nothing

      ''' <summary>
      ''' Asks the join parameter to return ColumnName from the joined table in the result set.
      ''' </summary>
      Public Sub AddResultColumn(ByVal ColumnName As String)
         Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
      End Sub

      Public Sub ClearResultColumn()
         Me._joinparameter.ClearResultColumnFromJoinedTable()
      End Sub

      ''' <summary>
      ''' Empties the join parameter's condition dictionary and the cached fields together. The next
      ''' property read then creates a new condition.
      ''' </summary>
      Protected Sub ClearJoinConditions()
         Me._joinparameter.JoinConditions.Clear()
         Me._Empresa_ppd_J = Nothing
         Me._Obra_ppd_J = Nothing
         Me._NumPrpBloco_ppd_J = Nothing
         Me._NumProposta_ppd_J = Nothing
         Me._UsrCad_ppd_J = Nothing
         Me._DataCad_ppd_J = Nothing
         Me._Obs_ppd_J = Nothing
      End Sub

      ''' <summary>
      ''' Adds a condition keyed on a column of another join, or returns the existing one for that
      ''' key. The key is built from the parameter name without its @.
      ''' </summary>
      Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
         Dim key As String
         Dim JC As JoinCondition
         ' With no source join, the key is the bare column name. For example, @Obra_ppd becomes
         ' Obra_ppd.
         If FromJoinClause Is Nothing Then
            key = ColumnParameter.Name.Replace("@", "")
         Else
            ' With a source join, the key is qualified by that join's alias. Alias P and @Obra_ppd
            ' give [P].[Obra_ppd].
            key = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & ".[" & ColumnParameter.Name.Replace("@", "") & "]"
         End If
         ' The operand is used only when a condition is first created. A later call for the same
         ' key returns the stored condition unchanged.
         If Me._joinparameter.JoinConditions.ContainsKey(key) Then
            JC = Me._joinparameter.JoinConditions(key)
         Else
            JC = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
            Me._joinparameter.AddJoinCondition(JC)
         End If
         Return JC
      End Function

      Public ReadOnly Property Empresa_ppd() As JoinCondition
         Get
            If _Empresa_ppd_J Is Nothing Then
               _Empresa_ppd_J = TearOff.Empresa_ppd
            End If
            Return _Empresa_ppd_J
         End Get
      End Property

      Public ReadOnly Property Obra_ppd() As JoinCondition
         Get
            If _Obra_ppd_J Is Nothing Then
               _Obra_ppd_J = TearOff.Obra_ppd
            End If
            Return _Obra_ppd_J
         End Get
      End Property

      Public ReadOnly Property NumPrpBloco_ppd() As JoinCondition
         Get
            If _NumPrpBloco_ppd_J Is Nothing Then
               _NumPrpBloco_ppd_J = TearOff.NumPrpBloco_ppd
            End If
            Return _NumPrpBloco_ppd_J
         End Get
      End Property

      Public ReadOnly Property NumProposta_ppd() As JoinCondition
         Get
            If _NumProposta_ppd_J Is Nothing Then
               _NumProposta_ppd_J = TearOff.NumProposta_ppd
            End If
            Return _NumProposta_ppd_J
         End Get
      End Property

      Public ReadOnly Property UsrCad_ppd() As JoinCondition
         Get
            If _UsrCad_ppd_J Is Nothing Then
               _UsrCad_ppd_J = TearOff.UsrCad_ppd
            End If
            Return _UsrCad_ppd_J
         End Get
      End Property

      Public ReadOnly Property DataCad_ppd() As JoinCondition
         Get
            If _DataCad_ppd_J Is Nothing Then
               _DataCad_ppd_J = TearOff.DataCad_ppd
            End If
            Return _DataCad_ppd_J
         End Get
      End Property

      Public ReadOnly Property Obs_ppd() As JoinCondition
         Get
            If _Obs_ppd_J Is Nothing Then
               _Obs_ppd_J = TearOff.Obs_ppd
            End If
            Return _Obs_ppd_J
         End Get
      End Property

      Private _joinparameter As JoinParameter
      Private _tearOff As TearOffJoinParameter
   End Class
#End Region

#Region "Relaciona"
   ''' <summary>
   ''' The list of joins held by the entity's Query, with JoinClause lookup by alias.
   ''' </summary>
   <ComVisible(False)> _
   Public Class JoinsProxy : Inherits ListJoinsParameter

      ''' <summary>
      ''' Returns a new JoinClause wrapper on each read when the alias exists, and Nothing when it
      ''' does not.
      ''' </summary>
      Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
         Get
            If (MyBase.Contains(JoinedAlias)) Then
               Return New JoinClause(MyBase.Item(JoinedAlias))
            Else
               Return Nothing
            End If
         End Get
      End Property
   End Class
#End Region

End Class
