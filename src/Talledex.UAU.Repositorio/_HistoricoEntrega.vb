' Maps the HistoricoEntrega table onto an ADO recordset held by the SqlClientEntity base, with
' typed and string accessors for the current row. The table's key is Empresa_Hen, Entrega_Hen,
' NumIns_Hen, NumOC_Hen and Obra_Hen. Reads go through LoadFromSql, and the Get*Command overrides
' build the parameterized INSERT, UPDATE and DELETE text that the base runs. The Info-based
' methods validate a HistoricoEntregaInfo, then pass it to the base or copy it into the loaded
' rows. GetInfoData copies the current row back out. Nested Where, Aggregate and Join clause
' classes register column conditions on the entity's Query, caching one condition per column until
' reset.
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' MustInherit, so the class is used through a subclass. Every member below reads or writes the row
''' at the base recordset's current cursor position, so moving the cursor (Item, FindByPrimaryKey,
''' Rewind) changes what the properties return.
''' </summary>
Public MustInherit Class _HistoricoEntrega
	Inherits SqlClientEntity

   ''' <summary>
   ''' Holds one Field slot per column. Every typed accessor passes its slot together with the
   ''' column name to GetField, so the slot name and the string must stay paired when a column is
   ''' added.
   ''' </summary>
   Private fields As New MyFields

   Public Sub New() 
        ' Sets the table name. It is reused by LoadAll, LoadByPrimaryKey and the insert and delete
        ' commands, and it is the source key under which Where conditions are registered.
        Me.QuerySource = "HistoricoEntrega"
   End Sub

   ''' <summary>
   ''' Only forwards to the base. Overloads lets the parameterless form sit beside
   ''' AddNew(HistoricoEntregaInfo), which performs validation and copies values.
   ''' </summary>
   Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
   End Sub

   Public Function LoadAll() As Boolean

        ' Passing Nothing for the parameter list loads every row of QuerySource. The Boolean
        ' result is whatever the base LoadFromSql returns.
        Return MyBase.LoadFromSql("SELECT * FROM "  + Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)

   End Function

   ''' <summary>
   ''' Loads at most the rows matching the five key values. The values travel in a ListDictionary
   ''' keyed by Parameter objects, and the WHERE text comes from GetWherePrimaryKey. Both go to
   ''' LoadFromSql, which fills the recordset used by the accessors.
   ''' </summary>
   Public Overridable Function LoadByPrimaryKey(Empresa_Hen As Short, Entrega_Hen As Integer, NumIns_Hen As String, NumOC_Hen As Integer, Obra_Hen As String) As Boolean
    
        ' ListDictionary keeps insertion order, so the parameters below reach
        ' CriaDeclaracaoParametros and LoadFromSql in the order Empresa, Entrega, NumIns, NumOC,
        ' Obra.
        Dim parametros As ListDictionary = New ListDictionary
        Dim  NomeDasColunas  As string = ""

        ' This order matches GetPrimaryKeyFields and GetDeleteCommand. Keep all three lists
        ' aligned when the key changes.
        parametros.Add(Parameters.Empresa_Hen, Empresa_Hen)
        parametros.Add(Parameters.Entrega_Hen, Entrega_Hen)
        parametros.Add(Parameters.NumIns_Hen, NumIns_Hen)
        parametros.Add(Parameters.NumOC_Hen, NumOC_Hen)
        parametros.Add(Parameters.Obra_Hen, Obra_Hen)


        ' The text returned for the parameter list is placed in front of the SELECT, so the
        ' statement runs after whatever this prefix sets up for the parameters.
        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' NomeDasColunas is still empty at this point, so strSQL ends in "WHERE ". The key
        ' condition is attached only in the LoadFromSql call below.
        strSQL += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & NomeDasColunas
        ' The key condition text is taken here, after the SELECT was built, and is appended to
        ' strSQL in the return statement.
        NomeDasColunas = Me.GetWherePrimaryKey
        Return MyBase.LoadFromSql(strSQL & NomeDasColunas, parametros, CommandTypeEnum.adCmdText) 
   End Function

   ''' <summary>
   ''' Created on the first ColumnNamesCOM call and reused afterwards, so every caller shares one
   ''' HistoricoEntregaColumnNames instance per entity.
   ''' </summary>
   Private vi As HistoricoEntregaColumnNames
   ''' <summary>
   ''' Gives COM clients the column-name strings, because the ColumnNames constants class is marked
   ''' not visible to COM.
   ''' </summary>
   Public Function ColumnNamesCOM() As HistoricoEntregaColumnNames
         if vi is nothing then
            vi = new HistoricoEntregaColumnNames()
         End If
         Return vi
   End Function

   ''' <summary>
   ''' The typed accessors read and write the current row through the base getters and setters. To
   ''' tell a database null from a stored value, use IsColumnNull or the matching s_ property, which
   ''' returns "" for null.
   ''' </summary>
   Public Overridable Property Empresa_Hen As Short
        Get
            	Return MyBase.GetShort(MyBase.GetField(fields.Empresa_Hen, "Empresa_Hen"))
        End Get
        Set(ByVal value As Short)
          	MyBase.SetShort(MyBase.GetField(fields.Empresa_Hen, "Empresa_Hen"), value)
        End Set
   End Property

   ''' <summary>
   ''' NumIns_Hen and Obra_Hen are the two key columns that ValidaDadosNotNull rejects when they are
   ''' Nothing in an Info object.
   ''' </summary>
   Public Overridable Property NumIns_Hen As String
        Get
            	Return MyBase.GetString(MyBase.GetField(fields.NumIns_Hen, "NumIns_Hen"))
        End Get
        Set(ByVal value As String)
          	MyBase.SetString(MyBase.GetField(fields.NumIns_Hen, "NumIns_Hen"), value)
        End Set
   End Property

   Public Overridable Property Entrega_Hen As Integer
        Get
            	Return MyBase.GetInteger(MyBase.GetField(fields.Entrega_Hen, "Entrega_Hen"))
        End Get
        Set(ByVal value As Integer)
          	MyBase.SetInteger(MyBase.GetField(fields.Entrega_Hen, "Entrega_Hen"), value)
        End Set
   End Property

   Public Overridable Property NumOC_Hen As Integer
        Get
            	Return MyBase.GetInteger(MyBase.GetField(fields.NumOC_Hen, "NumOC_Hen"))
        End Get
        Set(ByVal value As Integer)
          	MyBase.SetInteger(MyBase.GetField(fields.NumOC_Hen, "NumOC_Hen"), value)
        End Set
   End Property

   Public Overridable Property Obra_Hen As String
        Get
            	Return MyBase.GetString(MyBase.GetField(fields.Obra_Hen, "Obra_Hen"))
        End Get
        Set(ByVal value As String)
          	MyBase.SetString(MyBase.GetField(fields.Obra_Hen, "Obra_Hen"), value)
        End Set
   End Property

   ''' <summary>
   ''' DtAtividade_Hen is one of the four columns that AddNew(info) and GetInfoData copy only when
   ''' they are not null. The others are Qtde_Hen, NumProc_Hen and Usuario_Hen.
   ''' </summary>
   Public Overridable Property DtAtividade_Hen As DateTime
        Get
            	Return MyBase.GetDateTime(MyBase.GetField(fields.DtAtividade_Hen, "DtAtividade_Hen"))
        End Get
        Set(ByVal value As DateTime)
          	MyBase.SetDateTime(MyBase.GetField(fields.DtAtividade_Hen, "DtAtividade_Hen"), value)
        End Set
   End Property

   ''' <summary>
   ''' Quantity and price columns are Doubles here. Their command parameters are built as adDouble
   ''' with extra arguments 18 and 6 in the Parameters class.
   ''' </summary>
   Public Overridable Property Qtde_Hen As Double
        Get
            	Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_Hen, "Qtde_Hen"))
        End Get
        Set(ByVal value As Double)
          	MyBase.SetDouble(MyBase.GetField(fields.Qtde_Hen, "Qtde_Hen"), value)
        End Set
   End Property

   Public Overridable Property NumProc_Hen As Integer
        Get
            	Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_Hen, "NumProc_Hen"))
        End Get
        Set(ByVal value As Integer)
          	MyBase.SetInteger(MyBase.GetField(fields.NumProc_Hen, "NumProc_Hen"), value)
        End Set
   End Property

   Public Overridable Property Usuario_Hen As String
        Get
            	Return MyBase.GetString(MyBase.GetField(fields.Usuario_Hen, "Usuario_Hen"))
        End Get
        Set(ByVal value As String)
          	MyBase.SetString(MyBase.GetField(fields.Usuario_Hen, "Usuario_Hen"), value)
        End Set
   End Property

   ''' <summary>
   ''' QtdeCancelada_Hen and Preco_Hen are copied without a null check in AddNew(info) and
   ''' GetInfoData. A null in the source reaches them as whatever the typed getter yields.
   ''' </summary>
   Public Overridable Property QtdeCancelada_Hen As Double
        Get
            	Return MyBase.GetDouble(MyBase.GetField(fields.QtdeCancelada_Hen, "QtdeCancelada_Hen"))
        End Get
        Set(ByVal value As Double)
          	MyBase.SetDouble(MyBase.GetField(fields.QtdeCancelada_Hen, "QtdeCancelada_Hen"), value)
        End Set
   End Property

   Public Overridable Property Preco_Hen As Double
        Get
            	Return MyBase.GetDouble(MyBase.GetField(fields.Preco_Hen, "Preco_Hen"))
        End Get
        Set(ByVal value As Double)
          	MyBase.SetDouble(MyBase.GetField(fields.Preco_Hen, "Preco_Hen"), value)
        End Set
   End Property


   ''' <summary>
   ''' Each s_ property is the string form of a column, with empty meaning null in both directions.
   ''' In Visual Basic, = treats a Nothing string as equal to String.Empty, so assigning Nothing
   ''' also nulls the column.
   ''' </summary>
   Public Overridable Property s_Empresa_Hen As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_Hen) Then
            	Return String.Empty
            Else
            	' The conversion to text is done by the base GetShortAsString, reading through the
            	' same field slot as the typed getter.
            	Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_Hen, "Empresa_Hen"))
            End If
        End Get
        Set(ByVal value As String)
           If String.Empty = value Then
              MyBase.SetColumnNull(ColumnNames.Empresa_Hen)
            else
              ' The text is converted by SetShortAsString and then written through Me.Empresa_Hen.
              ' Because that property is Overridable, a subclass override of the typed setter also
              ' runs for string assignments.
              Me.Empresa_Hen = MyBase.SetShortAsString(value)
            End if
        End Set
   End Property

   ''' <summary>
   ''' Same empty-means-null rule as s_Empresa_Hen. Because of it, a literal empty NumIns_Hen string
   ''' can never be stored through this property; it always becomes null.
   ''' </summary>
   Public Overridable Property s_NumIns_Hen As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumIns_Hen) Then
            	Return String.Empty
            Else
            	Return MyBase.GetStringAsString(MyBase.GetField(fields.NumIns_Hen, "NumIns_Hen"))
            End If
        End Get
        Set(ByVal value As String)
           If String.Empty = value Then
              MyBase.SetColumnNull(ColumnNames.NumIns_Hen)
            else
              Me.NumIns_Hen = MyBase.SetStringAsString(value)
            End if
        End Set
   End Property

   ''' <summary>
   ''' Same rule. Text such as "12" is turned into the Integer 12 by SetIntegerAsString before it is
   ''' written through Entrega_Hen.
   ''' </summary>
   Public Overridable Property s_Entrega_Hen As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Entrega_Hen) Then
            	Return String.Empty
            Else
            	Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Entrega_Hen, "Entrega_Hen"))
            End If
        End Get
        Set(ByVal value As String)
           If String.Empty = value Then
              MyBase.SetColumnNull(ColumnNames.Entrega_Hen)
            else
              Me.Entrega_Hen = MyBase.SetIntegerAsString(value)
            End if
        End Set
   End Property

   ''' <summary>
   ''' Same empty-means-null rule, using the Integer conversion helpers for NumOC_Hen.
   ''' </summary>
   Public Overridable Property s_NumOC_Hen As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumOC_Hen) Then
            	Return String.Empty
            Else
            	Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumOC_Hen, "NumOC_Hen"))
            End If
        End Get
        Set(ByVal value As String)
           If String.Empty = value Then
              MyBase.SetColumnNull(ColumnNames.NumOC_Hen)
            else
              Me.NumOC_Hen = MyBase.SetIntegerAsString(value)
            End if
        End Set
   End Property

   ''' <summary>
   ''' Same rule as s_NumIns_Hen: assigning "" stores null, not an empty code.
   ''' </summary>
   Public Overridable Property s_Obra_Hen As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_Hen) Then
            	Return String.Empty
            Else
            	Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_Hen, "Obra_Hen"))
            End If
        End Get
        Set(ByVal value As String)
           If String.Empty = value Then
              MyBase.SetColumnNull(ColumnNames.Obra_Hen)
            else
              Me.Obra_Hen = MyBase.SetStringAsString(value)
            End if
        End Set
   End Property

   ''' <summary>
   ''' Date text is parsed and formatted by the base DateTime helpers. The format accepted or
   ''' produced depends on those helpers.
   ''' </summary>
   Public Overridable Property s_DtAtividade_Hen As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DtAtividade_Hen) Then
            	Return String.Empty
            Else
            	Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtAtividade_Hen, "DtAtividade_Hen"))
            End If
        End Get
        Set(ByVal value As String)
           If String.Empty = value Then
              MyBase.SetColumnNull(ColumnNames.DtAtividade_Hen)
            else
              Me.DtAtividade_Hen = MyBase.SetDateTimeAsString(value)
            End if
        End Set
   End Property

   ''' <summary>
   ''' Same rule with the Double helpers. Assigning "" nulls Qtde_Hen instead of storing zero.
   ''' </summary>
   Public Overridable Property s_Qtde_Hen As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Qtde_Hen) Then
            	Return String.Empty
            Else
            	Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_Hen, "Qtde_Hen"))
            End If
        End Get
        Set(ByVal value As String)
           If String.Empty = value Then
              MyBase.SetColumnNull(ColumnNames.Qtde_Hen)
            else
              Me.Qtde_Hen = MyBase.SetDoubleAsString(value)
            End if
        End Set
   End Property

   ''' <summary>
   ''' Same empty-means-null rule, using the Integer helpers for NumProc_Hen.
   ''' </summary>
   Public Overridable Property s_NumProc_Hen As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumProc_Hen) Then
            	Return String.Empty
            Else
            	Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_Hen, "NumProc_Hen"))
            End If
        End Get
        Set(ByVal value As String)
           If String.Empty = value Then
              MyBase.SetColumnNull(ColumnNames.NumProc_Hen)
            else
              Me.NumProc_Hen = MyBase.SetIntegerAsString(value)
            End if
        End Set
   End Property

   ''' <summary>
   ''' Same rule as the other string columns: an empty user code is stored as null.
   ''' </summary>
   Public Overridable Property s_Usuario_Hen As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Usuario_Hen) Then
            	Return String.Empty
            Else
            	Return MyBase.GetStringAsString(MyBase.GetField(fields.Usuario_Hen, "Usuario_Hen"))
            End If
        End Get
        Set(ByVal value As String)
           If String.Empty = value Then
              MyBase.SetColumnNull(ColumnNames.Usuario_Hen)
            else
              Me.Usuario_Hen = MyBase.SetStringAsString(value)
            End if
        End Set
   End Property

   ''' <summary>
   ''' Same rule. This string form is the only accessor in the class that can null
   ''' QtdeCancelada_Hen, since AddNew(info) always assigns a value.
   ''' </summary>
   Public Overridable Property s_QtdeCancelada_Hen As String
        Get
            If MyBase.IsColumnNull(ColumnNames.QtdeCancelada_Hen) Then
            	Return String.Empty
            Else
            	Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeCancelada_Hen, "QtdeCancelada_Hen"))
            End If
        End Get
        Set(ByVal value As String)
           If String.Empty = value Then
              MyBase.SetColumnNull(ColumnNames.QtdeCancelada_Hen)
            else
              Me.QtdeCancelada_Hen = MyBase.SetDoubleAsString(value)
            End if
        End Set
   End Property

   ''' <summary>
   ''' Same rule, and likewise the only accessor here that can null Preco_Hen.
   ''' </summary>
   Public Overridable Property s_Preco_Hen As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Preco_Hen) Then
            	Return String.Empty
            Else
            	Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Preco_Hen, "Preco_Hen"))
            End If
        End Get
        Set(ByVal value As String)
           If String.Empty = value Then
              MyBase.SetColumnNull(ColumnNames.Preco_Hen)
            else
              Me.Preco_Hen = MyBase.SetDoubleAsString(value)
            End if
        End Set
   End Property


    Private _whereClause As WhereClause = nothing
    ''' <summary>
    ''' Created on first use and then reused. Conditions taken from it accumulate on the entity's
    ''' Query until Where.WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As  WhereClause
        Get
            if _whereClause is nothing then
                _whereClause = new WhereClause(Me)
            End If
            return _whereClause
        End Get
	End Property

  	Private _aggregateClause As AggregateClause  = nothing
    ''' <summary>
    ''' Lazily created like Where. Aggregate parameters accumulate on the Query until
    ''' AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As  AggregateClause
        Get
            if _aggregateClause is nothing then
                _aggregateClause = new AggregateClause(Me)
            End If
            return _aggregateClause
        End Get
    End Property

   	Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' On first access the proxy is created and handed to Query.SetJoins once. Later accesses
    ''' return the same proxy without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

   ''' <summary>
   ''' Builds "INSERT INTO [HistoricoEntrega] (cols) VALUES (?,...)" from the parameter list. Column
   ''' names and placeholders are derived from the same parameters, so they always line up one to
   ''' one.
   ''' </summary>
   Protected Overrides Function GetInsertCommand() As Command
        Dim cmd as new Command
        Dim  NomeDasColunas As New StringBuilder
        Dim  Valores As New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        'Adiciona os parâmetros ao command e depois percorre cada um para montar as colunas e os valores
        CreateParameters(cmd)

        ' Each parameter name loses its "@" to become a bracketed column. For example, "@Qtde_Hen"
        ' yields "[Qtde_Hen],".
        For Each p as Parameter In cmd.Parameters
            NomeDasColunas.Append("[")
            NomeDasColunas.Append(p.Name.Replace("@",""))
            NomeDasColunas.Append("],")

            ' ADO positional placeholders. The nth "?" binds to the nth parameter, so the order
            ' from CreateParameters is the order of the VALUES list.
            Valores.Append("?,")
        Next

   
        ' ToString(0, Length - 1) drops the trailing comma. With the 11 parameters from
        ' CreateParameters this yields 11 bracketed columns and "?,?,?,?,?,?,?,?,?,?,?".
        cmd.CommandText = String.Format( "INSERT INTO [{0}] ({1}) VALUES ({2})  " ,Me.QuerySource,  NomeDasColunas.ToString(0, NomeDasColunas.Length - 1), Valores.ToString(0, Valores.Length - 1) )

        Return cmd
   End Function

   ''' <summary>
   ''' Uses the same 11 parameters as the insert. GetSQLUpdate in the base builds the statement text
   ''' from that parameter collection.
   ''' </summary>
   Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd as new Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        cmd.CommandText = GetSQLUpdate(cmd.Parameters )
        Return cmd
   End Function

   ''' <summary>
   ''' Builds a DELETE restricted to the five key columns. The parameter prefix text comes first,
   ''' then the statement with the WHERE from GetWherePrimaryKey.
   ''' </summary>
   Protected Overrides Function GetDeleteCommand() As Command 
        Dim  NomeDasColunas As new StringBuilder
        Dim cmd As new Command

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Key parameters are appended in the GetPrimaryKeyFields order, not in the
        ' CreateParameters order, where NumIns_Hen comes before Entrega_Hen.
        cmd.Parameters.Append(Parameters.Empresa_Hen)
        cmd.Parameters.Append(Parameters.Entrega_Hen)
        cmd.Parameters.Append(Parameters.NumIns_Hen)
        cmd.Parameters.Append(Parameters.NumOC_Hen)
        cmd.Parameters.Append(Parameters.Obra_Hen)

        ' The prefix built from the command's parameters is assigned first, and the DELETE is
        ' appended after it with +=.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
        Return cmd
   End Function

   ''' <summary>
   ''' Appends one parameter per column, key columns first. The order fixes the column order of the
   ''' INSERT and the parameter order seen by GetSQLUpdate.
   ''' </summary>
   Private Sub CreateParameters(cmd As Command)
        cmd.Parameters.Append(Parameters.Empresa_Hen)
        cmd.Parameters.Append(Parameters.NumIns_Hen)
        cmd.Parameters.Append(Parameters.Entrega_Hen)
        cmd.Parameters.Append(Parameters.NumOC_Hen)
        cmd.Parameters.Append(Parameters.Obra_Hen)
        cmd.Parameters.Append(Parameters.DtAtividade_Hen)
        cmd.Parameters.Append(Parameters.Qtde_Hen)
        cmd.Parameters.Append(Parameters.NumProc_Hen)
        cmd.Parameters.Append(Parameters.Usuario_Hen)
        cmd.Parameters.Append(Parameters.QtdeCancelada_Hen)
        cmd.Parameters.Append(Parameters.Preco_Hen)
   End Sub

   ''' <summary>
   ''' Names the five key columns for the base class. The same set, in the same order, appears in
   ''' LoadByPrimaryKey and GetDeleteCommand.
   ''' </summary>
   Protected Overrides Function GetPrimaryKeyFields() As String() 
        Return New String() {"Empresa_Hen", "Entrega_Hen", "NumIns_Hen", "NumOC_Hen", "Obra_Hen" }
   End Function 

   ''' <summary>
   ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. With 5 rows,
   ''' Item(3) makes three MoveNext calls and stops on the fourth row. Item(7) makes four calls and
   ''' ends on the last row. Item(0) and any negative index stop on the first row.
   ''' </summary>
   Public Sub Item(ByVal Index As Integer) 
   	' An index past the end is clamped to the last row instead of raising an error.
   	If Index >= MyBase.RowCount Then
       	Me.Rewind()
      	' The loop from 0 to RowCount - 2 makes RowCount - 1 steps. With RowCount 0 the range 0 to
      	' -2 is empty, so the call only rewinds.
      	For i As Integer = 0 To MyBase.RowCount - 2
      	 	Me.MoveNext()
		Next
      	Exit Sub
   	End If

   	' Handled after the clamp branch. With no rows, Item(0) has already been caught by the Index
   	' >= RowCount test above.
   	If Index <= 0 Then
      	Me.Rewind()
      	Exit Sub
   	End If

   	Me.Rewind()
   	' A loop from 0 to Index - 1 makes exactly Index steps from the first row, so each call costs
   	' time in proportion to the index.
   	For i As Integer = 0 To Index - 1
      	Me.MoveNext()
        Next
   End Sub


    'Rotina responsável pela validação dos dados a serem persistidos, alterados e deletados
    Private Sub ValidaDados(ByVal objHistoricoEntregaInfo As HistoricoEntregaInfo)
        ' The single entry point for Info validation used by AddNew(info), Insert and Alter.
        ' Exceptions from ValidaDadosNotNull propagate unchanged.
        Try
            '#Region "Validação de tamanho máximo e campos obrigatórios dos dados"
            ValidaDadosNotNull(objHistoricoEntregaInfo)
            '#End Region
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_Hen As Short, ByVal Entrega_Hen As Integer, ByVal NumIns_Hen As String, ByVal NumOC_Hen As Integer, ByVal Obra_Hen As String)
    End Sub

    ''' <summary>
    ''' Collects every missing required field before throwing, so one exception reports them all
    ''' rather than only the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objHistoricoEntregaInfo As HistoricoEntregaInfo)
        Dim listErros As String = ""

        Try
            '#Region "Validação de campos obrigatórios dos dados"

            If objHistoricoEntregaInfo.NumIns_Hen is Nothing Then
             ' Only Nothing counts as missing. An empty string for NumIns_Hen or Obra_Hen passes
             ' this check.
             listErros += "NumIns_Hen,"
            End If

            If objHistoricoEntregaInfo.Obra_Hen is Nothing Then
             listErros += "Obra_Hen,"
            End If

   
         ' With both fields missing, the list is "NumIns_Hen,Obra_Hen," including the trailing
         ' comma, and is passed as the second argument of ExceptionValoresInvalidos.
         If listErros <> "" Then
            Throw New ExceptionValoresInvalidos("", listErros)
         End If
            '#End Region
        Catch ex As Exception
            Throw
        End Try
    End Sub

    'Os metodos abaixo foram gerados para manter um padrão apontando todo o 
    'acesso à dados para o Pai.
    'Os campos que são PK ficam como paremetro de entrada e os demais são obtidos 
    'a partir de propriedades do objetoInfo, dessa forma o objeto pode ser extendido
    'com outras propriedades sem que o pai tenha que ser alterado.
    Public Overloads Sub AddNew(ByVal objHistoricoEntregaInfo As HistoricoEntregaInfo)
        ' Works on the loaded rows rather than the database. If a row with the same key is already
        ' loaded, that row is overwritten in place; otherwise a new row is appended. In both cases
        ' the row is then filled from the Info object.
        Try
            'Rotina que valida os dados '#Region "Validação de tamanho máximo e campos obrigatórios dos dados"
            ValidaDados(objHistoricoEntregaInfo)
            '#End Region

            If Me.RowCount <> 0 Then
               ' FindByPrimaryKey positions the cursor from the Info's key values. EOF afterwards
               ' means no loaded row has that key.
               Me.FindByPrimaryKey(objHistoricoEntregaInfo)
               if Me.DefaultView.EOF then
                ' When a match was found, no row is added, and the assignments below overwrite the
                ' found row.
                MyBase.AddNew()
               End if   
            Else
               ' With no rows loaded there is nothing to search, so a new row is always appended.
               MyBase.AddNew() 
            End If

            ' Key fields are copied unconditionally. Validation has already rejected Nothing for
            ' NumIns_Hen and Obra_Hen.
            Empresa_Hen = objHistoricoEntregaInfo.Empresa_Hen
            NumIns_Hen = objHistoricoEntregaInfo.NumIns_Hen
            Entrega_Hen = objHistoricoEntregaInfo.Entrega_Hen
            NumOC_Hen = objHistoricoEntregaInfo.NumOC_Hen
            Obra_Hen = objHistoricoEntregaInfo.Obra_Hen
            ' For the four nullable columns, null in the Info is kept as null here by
            ' SetColumnNull, instead of being turned into a default value.
            If objHistoricoEntregaInfo.IsColumnNull(objHistoricoEntregaInfo.ColumnNames().DtAtividade_Hen) Then
                Me.SetColumnNull(objHistoricoEntregaInfo.ColumnNames().DtAtividade_Hen)
            Else
                DtAtividade_Hen = objHistoricoEntregaInfo.DtAtividade_Hen
            End If
            If objHistoricoEntregaInfo.IsColumnNull(objHistoricoEntregaInfo.ColumnNames().Qtde_Hen) Then
                Me.SetColumnNull(objHistoricoEntregaInfo.ColumnNames().Qtde_Hen)
            Else
                Qtde_Hen = objHistoricoEntregaInfo.Qtde_Hen
            End If
            If objHistoricoEntregaInfo.IsColumnNull(objHistoricoEntregaInfo.ColumnNames().NumProc_Hen) Then
                Me.SetColumnNull(objHistoricoEntregaInfo.ColumnNames().NumProc_Hen)
            Else
                NumProc_Hen = objHistoricoEntregaInfo.NumProc_Hen
            End If
            If objHistoricoEntregaInfo.IsColumnNull(objHistoricoEntregaInfo.ColumnNames().Usuario_Hen) Then
                Me.SetColumnNull(objHistoricoEntregaInfo.ColumnNames().Usuario_Hen)
            Else
                Usuario_Hen = objHistoricoEntregaInfo.Usuario_Hen
            End If
            ' These two are assigned without a null check, so they always receive the Info's
            ' property values.
            QtdeCancelada_Hen = objHistoricoEntregaInfo.QtdeCancelada_Hen
            Preco_Hen = objHistoricoEntregaInfo.Preco_Hen
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then passes the Info to the base Insert. Any validation failure stops the call
    ''' before the base is reached.
    ''' </summary>
    Public Sub Insert(ByVal objHistoricoEntregaInfo As HistoricoEntregaInfo)
        Try
            'Rotina que valida os dados '#Region "Validação de tamanho máximo e campos obrigatórios dos dados"
            ValidaDados(objHistoricoEntregaInfo)
            '#End Region
            MyBase.Insert(objHistoricoEntregaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as Insert, delegating to the base Alter after validation.
    ''' </summary>
    Public Sub Alter(ByVal objHistoricoEntregaInfo As HistoricoEntregaInfo)
        Try
            'Rotina que valida os dados '#Region "Validação de tamanho máximo e campos obrigatórios dos dados"
            ValidaDados(objHistoricoEntregaInfo)
            '#End Region
            MyBase.Alter(objHistoricoEntregaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Lets callers delete by key values alone. They are packed into a new Info with only the key
    ''' fields set and passed to Delete(Info).
    ''' </summary>
    Public Sub Delete(ByVal Empresa_Hen As Short, ByVal Entrega_Hen As Integer, ByVal NumIns_Hen As String, ByVal NumOC_Hen As Integer, ByVal Obra_Hen As String)
        Try
            ValidaDELETE(Empresa_Hen, Entrega_Hen, NumIns_Hen, NumOC_Hen, Obra_Hen)
            Dim  objHistoricoEntregaInfo As HistoricoEntregaInfo = new HistoricoEntregaInfo()
            objHistoricoEntregaInfo.Empresa_Hen = Empresa_Hen
            objHistoricoEntregaInfo.Entrega_Hen = Entrega_Hen
            objHistoricoEntregaInfo.NumIns_Hen = NumIns_Hen
            objHistoricoEntregaInfo.NumOC_Hen = NumOC_Hen
            objHistoricoEntregaInfo.Obra_Hen = Obra_Hen
            ' Resolves to the Delete(HistoricoEntregaInfo) overload, so both entry points share
            ' the same database and recordset handling.
            Delete(objHistoricoEntregaInfo)
        Catch ex As Exception
            Throw
        End Try
   End Sub

   Public Sub Delete(ByVal objHistoricoEntregaInfo As HistoricoEntregaInfo)
      Dim objHistoricoEntrega As New HistoricoEntrega
      Try
         ValidaDELETE(objHistoricoEntregaInfo.Empresa_Hen, objHistoricoEntregaInfo.Entrega_Hen, objHistoricoEntregaInfo.NumIns_Hen, objHistoricoEntregaInfo.NumOC_Hen, objHistoricoEntregaInfo.Obra_Hen)
         ' The base Delete runs first. The steps below then remove the matching row from the
         ' loaded recordset so it stays in step.
         MyBase.Delete(objHistoricoEntregaInfo)

         ' With no rows loaded there is no local copy to remove, so only the base delete happens.
         If Me.RowCount <> 0 Then 
            ' Saves the cursor and filter because FindByPrimaryKey moves the cursor.
            ' RestaurarPosicaoFiltro puts both back after the removal.
            Me.ArmazenarPosicaoEFiltro() 
            ' A fresh Info carrying only the five key values is used for the search, so only the
            ' key decides which row is removed.
            Dim tobjHistoricoEntrega As HistoricoEntregaInfo = New HistoricoEntregaInfo()
            tobjHistoricoEntrega.Empresa_Hen = objHistoricoEntregaInfo.Empresa_Hen
            tobjHistoricoEntrega.Entrega_Hen = objHistoricoEntregaInfo.Entrega_Hen
            tobjHistoricoEntrega.NumIns_Hen = objHistoricoEntregaInfo.NumIns_Hen
            tobjHistoricoEntrega.NumOC_Hen = objHistoricoEntregaInfo.NumOC_Hen
            tobjHistoricoEntrega.Obra_Hen = objHistoricoEntregaInfo.Obra_Hen
            Me.FindByPrimaryKey(tobjHistoricoEntrega)
            ' EOF means the row was not loaded, and then nothing is removed locally.
            If Not Me.DefaultView.EOF Then
               ' Deletes only the current row in the view, and AcceptChanges for the current row
               ' commits that removal to the recordset.
               Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
               Me.AcceptChanges(AffectEnum.adAffectCurrent)
            End If
            ' Runs whenever rows are loaded, whether or not a match was removed, so the caller's
            ' position and filter come back either way.
            Me.RestaurarPosicaoFiltro()
         End If
      Catch ex As Exception
         Throw
      End Try
    End Sub

    Public Function GetInfoData() As HistoricoEntregaInfo
       Dim objHistoricoEntregaInfo As New HistoricoEntregaInfo
       ' The block runs unless EOF or BOF is set, which in ADO means there is no current row.
       ' With no current row, an empty info object is returned.
       If not Me.DefaultView.EOF AndAlso not Me.DefaultView.BOF Then
          ' Key fields and the last two columns are copied directly. The four nullable columns are
          ' copied only when not null, leaving the Info's own value for them untouched otherwise.
          objHistoricoEntregaInfo.Empresa_Hen = Empresa_Hen
          objHistoricoEntregaInfo.NumIns_Hen = NumIns_Hen
          objHistoricoEntregaInfo.Entrega_Hen = Entrega_Hen
          objHistoricoEntregaInfo.NumOC_Hen = NumOC_Hen
          objHistoricoEntregaInfo.Obra_Hen = Obra_Hen
          ' Columns are tested by literal names here. They match the ColumnNames constants used
          ' elsewhere in the class.
          If Not Me.IsColumnNull("DtAtividade_Hen") Then
            objHistoricoEntregaInfo.DtAtividade_Hen = DtAtividade_Hen
          End If
          If Not Me.IsColumnNull("Qtde_Hen") Then
            objHistoricoEntregaInfo.Qtde_Hen = Qtde_Hen
          End If
          If Not Me.IsColumnNull("NumProc_Hen") Then
            objHistoricoEntregaInfo.NumProc_Hen = NumProc_Hen
          End If
          If Not Me.IsColumnNull("Usuario_Hen") Then
            objHistoricoEntregaInfo.Usuario_Hen = Usuario_Hen
          End If
          ' Copied without a null check, mirroring AddNew(info), so both directions treat these
          ' two columns the same way.
          objHistoricoEntregaInfo.QtdeCancelada_Hen = QtdeCancelada_Hen
          objHistoricoEntregaInfo.Preco_Hen = Preco_Hen
       End If
       Return objHistoricoEntregaInfo
    End Function


	''' <summary>
	''' Builds the ADO Parameter for each column on every access through
	''' UAUADODBUtil.CriaADODBAParameter. Names carry "@", which GetInsertCommand and
	''' AddJoinCondition strip to get column names.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>Public Class Parameters
		
		Public Shared ReadOnly Property Empresa_Hen() As Parameter
			Get
				' Empresa_Hen is SmallInt, which matches the Short type used by its property.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Hen", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumIns_Hen() As Parameter
			Get
				' VarChar with a length argument of 10. Obra_Hen below uses 5 and Usuario_Hen uses
				' 8.
				Return UAUADODBUtil.CriaADODBAParameter("@NumIns_Hen", SqlDbType.VarChar, 10)
			End Get
		End Property
		
		Public Shared ReadOnly Property Entrega_Hen() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Entrega_Hen", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumOC_Hen() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumOC_Hen", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Obra_Hen() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_Hen", SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property DtAtividade_Hen() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtAtividade_Hen", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Qtde_Hen() As Parameter
			Get
				' The three Double columns use the DataTypeEnum overload with the extra arguments
				' 18 and 6, unlike the SqlDbType overload used for the other columns.
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_Hen", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumProc_Hen() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc_Hen", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Usuario_Hen() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Usuario_Hen", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property QtdeCancelada_Hen() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeCancelada_Hen", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property Preco_Hen() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Preco_Hen", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
	End Class
	
   	''' <summary>
   	''' COM-visible form of the column names, reached through ColumnNamesCOM, because .NET callers
   	''' use the ColumnNames constants, which are hidden from COM.
   	''' </summary>
   	<Global.Microsoft.VisualBasic.ComClass>
	Public Class HistoricoEntregaColumnNames

		Public ReadOnly Property Empresa_Hen() As String 
		    Get
			    Return "Empresa_Hen"
			End Get
		End Property
		
		Public ReadOnly Property NumIns_Hen() As String 
		    Get
			    Return "NumIns_Hen"
			End Get
		End Property
		
		Public ReadOnly Property Entrega_Hen() As String 
		    Get
			    Return "Entrega_Hen"
			End Get
		End Property
		
		Public ReadOnly Property NumOC_Hen() As String 
		    Get
			    Return "NumOC_Hen"
			End Get
		End Property
		
		Public ReadOnly Property Obra_Hen() As String 
		    Get
			    Return "Obra_Hen"
			End Get
		End Property
		
		Public ReadOnly Property DtAtividade_Hen() As String 
		    Get
			    Return "DtAtividade_Hen"
			End Get
		End Property
		
		Public ReadOnly Property Qtde_Hen() As String 
		    Get
			    Return "Qtde_Hen"
			End Get
		End Property
		
		Public ReadOnly Property NumProc_Hen() As String 
		    Get
			    Return "NumProc_Hen"
			End Get
		End Property
		
		Public ReadOnly Property Usuario_Hen() As String 
		    Get
			    Return "Usuario_Hen"
			End Get
		End Property
		
		Public ReadOnly Property QtdeCancelada_Hen() As String 
		    Get
			    Return "QtdeCancelada_Hen"
			End Get
		End Property
		
		Public ReadOnly Property Preco_Hen() As String 
		    Get
			    Return "Preco_Hen"
			End Get
		End Property
	End Class

	''' <summary>
	''' Shadows hides any ColumnNames member inherited from the base, so code in this class resolves
	''' ColumnNames to these constants.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>Public Shadows class ColumnNames
		Public Const Empresa_Hen As String = "Empresa_Hen"
		Public Const NumIns_Hen As String = "NumIns_Hen"
		Public Const Entrega_Hen As String = "Entrega_Hen"
		Public Const NumOC_Hen As String = "NumOC_Hen"
		Public Const Obra_Hen As String = "Obra_Hen"
		Public Const DtAtividade_Hen As String = "DtAtividade_Hen"
		Public Const Qtde_Hen As String = "Qtde_Hen"
		Public Const NumProc_Hen As String = "NumProc_Hen"
		Public Const Usuario_Hen As String = "Usuario_Hen"
		Public Const QtdeCancelada_Hen As String = "QtdeCancelada_Hen"
		Public Const Preco_Hen As String = "Preco_Hen"
	End Class

   	''' <summary>
   	''' Private storage for the per-column Field slots used by the accessors. It adds no logic
   	''' beyond get and set.
   	''' </summary>
   	Private class MyFields
		
		Private _Empresa_Hen As Field
        Public Property Empresa_Hen As Field
            Get
                Return _Empresa_Hen
            End Get
            Set(ByVal value As Field)
                _Empresa_Hen = value
            End Set
        End Property
		
		Private _NumIns_Hen As Field
        Public Property NumIns_Hen As Field
            Get
                Return _NumIns_Hen
            End Get
            Set(ByVal value As Field)
                _NumIns_Hen = value
            End Set
        End Property
		
		Private _Entrega_Hen As Field
        Public Property Entrega_Hen As Field
            Get
                Return _Entrega_Hen
            End Get
            Set(ByVal value As Field)
                _Entrega_Hen = value
            End Set
        End Property
		
		Private _NumOC_Hen As Field
        Public Property NumOC_Hen As Field
            Get
                Return _NumOC_Hen
            End Get
            Set(ByVal value As Field)
                _NumOC_Hen = value
            End Set
        End Property
		
		Private _Obra_Hen As Field
        Public Property Obra_Hen As Field
            Get
                Return _Obra_Hen
            End Get
            Set(ByVal value As Field)
                _Obra_Hen = value
            End Set
        End Property
		
		Private _DtAtividade_Hen As Field
        Public Property DtAtividade_Hen As Field
            Get
                Return _DtAtividade_Hen
            End Get
            Set(ByVal value As Field)
                _DtAtividade_Hen = value
            End Set
        End Property
		
		Private _Qtde_Hen As Field
        Public Property Qtde_Hen As Field
            Get
                Return _Qtde_Hen
            End Get
            Set(ByVal value As Field)
                _Qtde_Hen = value
            End Set
        End Property
		
		Private _NumProc_Hen As Field
        Public Property NumProc_Hen As Field
            Get
                Return _NumProc_Hen
            End Get
            Set(ByVal value As Field)
                _NumProc_Hen = value
            End Set
        End Property
		
		Private _Usuario_Hen As Field
        Public Property Usuario_Hen As Field
            Get
                Return _Usuario_Hen
            End Get
            Set(ByVal value As Field)
                _Usuario_Hen = value
            End Set
        End Property
		
		Private _QtdeCancelada_Hen As Field
        Public Property QtdeCancelada_Hen As Field
            Get
                Return _QtdeCancelada_Hen
            End Get
            Set(ByVal value As Field)
                _QtdeCancelada_Hen = value
            End Set
        End Property
		
		Private _Preco_Hen As Field
        Public Property Preco_Hen As Field
            Get
                Return _Preco_Hen
            End Get
            Set(ByVal value As Field)
                _Preco_Hen = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Offers one WhereParameter per column. The first access to a column creates an Equal
    ''' condition and registers it on the entity's Query. Later accesses return the same object
    ''' until WhereClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>Public Class WhereClause
	
       Public Sub New(ByVal entity As BusinessEntity) 
          Me._entity = entity
        End Sub		
		
		''' <summary>
		''' The tear-off is created once and reused. Through it, a column can have extra conditions
		''' added beyond the cached one.
		''' </summary>
		Private _tearOff As TearOffWhereParameter = Nothing

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff is Nothing Then                
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _Empresa_Hen_W As WhereParameter = Nothing
        ''' <summary>
        ''' The cached property adds a condition only once per column. To test one column twice, for
        ''' example as a range, call TearOff.Empresa_Hen again, which creates and registers another
        ''' condition.
        ''' </summary>
        Public ReadOnly Property Empresa_Hen() As WhereParameter 
            Get
                If _Empresa_Hen_W Is Nothing Then
                    _Empresa_Hen_W = TearOff.Empresa_Hen()
                End If
                Return _Empresa_Hen_W
            End Get
        End Property
		
		Private _NumIns_Hen_W As WhereParameter = Nothing
        Public ReadOnly Property NumIns_Hen() As WhereParameter 
            Get
                If _NumIns_Hen_W Is Nothing Then
                    _NumIns_Hen_W = TearOff.NumIns_Hen()
                End If
                Return _NumIns_Hen_W
            End Get
        End Property
		
		Private _Entrega_Hen_W As WhereParameter = Nothing
        Public ReadOnly Property Entrega_Hen() As WhereParameter 
            Get
                If _Entrega_Hen_W Is Nothing Then
                    _Entrega_Hen_W = TearOff.Entrega_Hen()
                End If
                Return _Entrega_Hen_W
            End Get
        End Property
		
		Private _NumOC_Hen_W As WhereParameter = Nothing
        Public ReadOnly Property NumOC_Hen() As WhereParameter 
            Get
                If _NumOC_Hen_W Is Nothing Then
                    _NumOC_Hen_W = TearOff.NumOC_Hen()
                End If
                Return _NumOC_Hen_W
            End Get
        End Property
		
		Private _Obra_Hen_W As WhereParameter = Nothing
        Public ReadOnly Property Obra_Hen() As WhereParameter 
            Get
                If _Obra_Hen_W Is Nothing Then
                    _Obra_Hen_W = TearOff.Obra_Hen()
                End If
                Return _Obra_Hen_W
            End Get
        End Property
		
		Private _DtAtividade_Hen_W As WhereParameter = Nothing
        Public ReadOnly Property DtAtividade_Hen() As WhereParameter 
            Get
                If _DtAtividade_Hen_W Is Nothing Then
                    _DtAtividade_Hen_W = TearOff.DtAtividade_Hen()
                End If
                Return _DtAtividade_Hen_W
            End Get
        End Property
		
		Private _Qtde_Hen_W As WhereParameter = Nothing
        Public ReadOnly Property Qtde_Hen() As WhereParameter 
            Get
                If _Qtde_Hen_W Is Nothing Then
                    _Qtde_Hen_W = TearOff.Qtde_Hen()
                End If
                Return _Qtde_Hen_W
            End Get
        End Property
		
		Private _NumProc_Hen_W As WhereParameter = Nothing
        Public ReadOnly Property NumProc_Hen() As WhereParameter 
            Get
                If _NumProc_Hen_W Is Nothing Then
                    _NumProc_Hen_W = TearOff.NumProc_Hen()
                End If
                Return _NumProc_Hen_W
            End Get
        End Property
		
		Private _Usuario_Hen_W As WhereParameter = Nothing
        Public ReadOnly Property Usuario_Hen() As WhereParameter 
            Get
                If _Usuario_Hen_W Is Nothing Then
                    _Usuario_Hen_W = TearOff.Usuario_Hen()
                End If
                Return _Usuario_Hen_W
            End Get
        End Property
		
		Private _QtdeCancelada_Hen_W As WhereParameter = Nothing
        Public ReadOnly Property QtdeCancelada_Hen() As WhereParameter 
            Get
                If _QtdeCancelada_Hen_W Is Nothing Then
                    _QtdeCancelada_Hen_W = TearOff.QtdeCancelada_Hen()
                End If
                Return _QtdeCancelada_Hen_W
            End Get
        End Property
		
		Private _Preco_Hen_W As WhereParameter = Nothing
        Public ReadOnly Property Preco_Hen() As WhereParameter 
            Get
                If _Preco_Hen_W Is Nothing Then
                    _Preco_Hen_W = TearOff.Preco_Hen()
                End If
                Return _Preco_Hen_W
            End Get
        End Property


        ''' <summary>
        ''' Forgets every cached condition and clears them from the Query. The next column access
        ''' therefore creates and registers a new condition.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_Hen_W = Nothing
            _NumIns_Hen_W = Nothing
            _Entrega_Hen_W = Nothing
            _NumOC_Hen_W = Nothing
            _Obra_Hen_W = Nothing
            _DtAtividade_Hen_W = Nothing
            _Qtde_Hen_W = Nothing
            _NumProc_Hen_W = Nothing
            _Usuario_Hen_W = Nothing
            _QtdeCancelada_Hen_W = Nothing
            _Preco_Hen_W = Nothing
            ' Without this flush, conditions already registered would stay in the Query even
            ' though the cached references were cleared.
            Me._entity.Query.FlushWhereParameters()

        End Sub
	
		Private _entity As BusinessEntity
		''' <summary>
		''' Every property here creates a new WhereParameter with Operand.Equal and adds it to the
		''' Query under the entity's QuerySource. Nothing is cached, so each access adds one more
		''' condition.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_Hen() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_Hen, Parameters.Empresa_Hen, WhereParameter.Operand.Equal)
					' The table name from QuerySource is passed with the condition, so the
					' condition is tied to the HistoricoEntrega source.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)  
					Return where
				End Get
			End Property

			Public ReadOnly Property NumIns_Hen() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumIns_Hen, Parameters.NumIns_Hen, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)  
					Return where
				End Get
			End Property

			Public ReadOnly Property Entrega_Hen() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Entrega_Hen, Parameters.Entrega_Hen, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)  
					Return where
				End Get
			End Property

			Public ReadOnly Property NumOC_Hen() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumOC_Hen, Parameters.NumOC_Hen, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)  
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_Hen() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_Hen, Parameters.Obra_Hen, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)  
					Return where
				End Get
			End Property

			Public ReadOnly Property DtAtividade_Hen() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAtividade_Hen, Parameters.DtAtividade_Hen, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)  
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_Hen() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_Hen, Parameters.Qtde_Hen, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)  
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_Hen() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_Hen, Parameters.NumProc_Hen, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)  
					Return where
				End Get
			End Property

			Public ReadOnly Property Usuario_Hen() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Usuario_Hen, Parameters.Usuario_Hen, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)  
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeCancelada_Hen() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeCancelada_Hen, Parameters.QtdeCancelada_Hen, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)  
					Return where
				End Get
			End Property

			Public ReadOnly Property Preco_Hen() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Preco_Hen, Parameters.Preco_Hen, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)  
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	End Class

	''' <summary>
	''' Mirrors WhereClause for aggregates. It caches one AggregateParameter per column and
	''' registers it on the Query when a column is first accessed.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffAggregateParameter = Nothing

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff is Nothing Then                
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The field is named with _W like the where cache but holds an AggregateParameter. It is
        ''' filled through TearOff on first access.
        ''' </summary>
        Private _Empresa_Hen_W As AggregateParameter = Nothing
        Public ReadOnly Property Empresa_Hen() As AggregateParameter 
            Get
                If _Empresa_Hen_W Is Nothing Then
                    _Empresa_Hen_W = TearOff.Empresa_Hen()
                End If
                Return _Empresa_Hen_W
            End Get
        End Property
		
		Private _NumIns_Hen_W As AggregateParameter = Nothing
        Public ReadOnly Property NumIns_Hen() As AggregateParameter 
            Get
                If _NumIns_Hen_W Is Nothing Then
                    _NumIns_Hen_W = TearOff.NumIns_Hen()
                End If
                Return _NumIns_Hen_W
            End Get
        End Property
		
		Private _Entrega_Hen_W As AggregateParameter = Nothing
        Public ReadOnly Property Entrega_Hen() As AggregateParameter 
            Get
                If _Entrega_Hen_W Is Nothing Then
                    _Entrega_Hen_W = TearOff.Entrega_Hen()
                End If
                Return _Entrega_Hen_W
            End Get
        End Property
		
		Private _NumOC_Hen_W As AggregateParameter = Nothing
        Public ReadOnly Property NumOC_Hen() As AggregateParameter 
            Get
                If _NumOC_Hen_W Is Nothing Then
                    _NumOC_Hen_W = TearOff.NumOC_Hen()
                End If
                Return _NumOC_Hen_W
            End Get
        End Property
		
		Private _Obra_Hen_W As AggregateParameter = Nothing
        Public ReadOnly Property Obra_Hen() As AggregateParameter 
            Get
                If _Obra_Hen_W Is Nothing Then
                    _Obra_Hen_W = TearOff.Obra_Hen()
                End If
                Return _Obra_Hen_W
            End Get
        End Property
		
		Private _DtAtividade_Hen_W As AggregateParameter = Nothing
        Public ReadOnly Property DtAtividade_Hen() As AggregateParameter 
            Get
                If _DtAtividade_Hen_W Is Nothing Then
                    _DtAtividade_Hen_W = TearOff.DtAtividade_Hen()
                End If
                Return _DtAtividade_Hen_W
            End Get
        End Property
		
		Private _Qtde_Hen_W As AggregateParameter = Nothing
        Public ReadOnly Property Qtde_Hen() As AggregateParameter 
            Get
                If _Qtde_Hen_W Is Nothing Then
                    _Qtde_Hen_W = TearOff.Qtde_Hen()
                End If
                Return _Qtde_Hen_W
            End Get
        End Property
		
		Private _NumProc_Hen_W As AggregateParameter = Nothing
        Public ReadOnly Property NumProc_Hen() As AggregateParameter 
            Get
                If _NumProc_Hen_W Is Nothing Then
                    _NumProc_Hen_W = TearOff.NumProc_Hen()
                End If
                Return _NumProc_Hen_W
            End Get
        End Property
		
		Private _Usuario_Hen_W As AggregateParameter = Nothing
        Public ReadOnly Property Usuario_Hen() As AggregateParameter 
            Get
                If _Usuario_Hen_W Is Nothing Then
                    _Usuario_Hen_W = TearOff.Usuario_Hen()
                End If
                Return _Usuario_Hen_W
            End Get
        End Property
		
		Private _QtdeCancelada_Hen_W As AggregateParameter = Nothing
        Public ReadOnly Property QtdeCancelada_Hen() As AggregateParameter 
            Get
                If _QtdeCancelada_Hen_W Is Nothing Then
                    _QtdeCancelada_Hen_W = TearOff.QtdeCancelada_Hen()
                End If
                Return _QtdeCancelada_Hen_W
            End Get
        End Property
		
		Private _Preco_Hen_W As AggregateParameter = Nothing
        Public ReadOnly Property Preco_Hen() As AggregateParameter 
            Get
                If _Preco_Hen_W Is Nothing Then
                    _Preco_Hen_W = TearOff.Preco_Hen()
                End If
                Return _Preco_Hen_W
            End Get
        End Property


        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes them from the Query, so later
        ''' accesses register new ones.
        ''' </summary>
        Public Sub AggregateClauseReset()

        	_Empresa_Hen_W = Nothing
        	_NumIns_Hen_W = Nothing
        	_Entrega_Hen_W = Nothing
        	_NumOC_Hen_W = Nothing
        	_Obra_Hen_W = Nothing
        	_DtAtividade_Hen_W = Nothing
        	_Qtde_Hen_W = Nothing
        	_NumProc_Hen_W = Nothing
        	_Usuario_Hen_W = Nothing
        	_QtdeCancelada_Hen_W = Nothing
        	_Preco_Hen_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
	
	Private _entity As BusinessEntity
	''' <summary>
	''' Each property builds a new AggregateParameter from the column name and its Parameter and
	''' adds it to the Query on every access, with no caching.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>Public Class TearOffAggregateParameter

       	Public Sub New(ByVal clause As AggregateClause)
          	Me._clause = clause
       	End Sub
		
		Public ReadOnly Property Empresa_Hen() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Hen, Parameters.Empresa_Hen)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumIns_Hen() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumIns_Hen, Parameters.NumIns_Hen)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Entrega_Hen() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Entrega_Hen, Parameters.Entrega_Hen)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumOC_Hen() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumOC_Hen, Parameters.NumOC_Hen)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_Hen() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_Hen, Parameters.Obra_Hen)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DtAtividade_Hen() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAtividade_Hen, Parameters.DtAtividade_Hen)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Qtde_Hen() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_Hen, Parameters.Qtde_Hen)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProc_Hen() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_Hen, Parameters.NumProc_Hen)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Usuario_Hen() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Usuario_Hen, Parameters.Usuario_Hen)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeCancelada_Hen() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeCancelada_Hen, Parameters.QtdeCancelada_Hen)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Preco_Hen() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Preco_Hen, Parameters.Preco_Hen)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


       	Private _clause as AggregateClause
	End Class
	End Class

	''' <summary>
	''' Wraps one JoinParameter taken from JoinsProxy and exposes per-column JoinConditions. The
	''' conditions live in the JoinParameter's JoinConditions dictionary; the _J fields only cache
	''' references to them.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>Public Class JoinClause
   		
    	Public Sub New(ByVal JParameter As JoinParameter)
    		MyBase.New()
        	_joinparameter = JParameter
    	End Sub
		
		''' <summary>
		''' Created once per JoinClause over the same JoinParameter, so the tear-off and the cached
		''' properties work on one shared dictionary.
		''' </summary>
		Private _tearOff As TearOffJoinParameter = Nothing

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then                
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If	

                Return _tearOff
            End Get
        End Property
	
        ''' <summary>
        ''' Adds a column from the joined table to the result columns by delegating to the
        ''' JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub   	
		
		Public Sub ClearResultColumn()
		    _joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
   		
   		''' <summary>
   		''' Clears the dictionary and every _J cache together. Clearing only the dictionary would
   		''' leave cached properties returning conditions that are no longer registered.
   		''' </summary>
   		Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_Hen_J = Nothing
            _NumIns_Hen_J = Nothing
            _Entrega_Hen_J = Nothing
            _NumOC_Hen_J = Nothing
            _Obra_Hen_J = Nothing
            _DtAtividade_Hen_J = Nothing
            _Qtde_Hen_J = Nothing
            _NumProc_Hen_J = Nothing
            _Usuario_Hen_J = Nothing
            _QtdeCancelada_Hen_J = Nothing
            _Preco_Hen_J = Nothing
        End Sub
   	
		''' <summary>
		''' Returns the condition for a column, creating and registering it when its key is absent.
		''' When the key already exists, the stored condition is returned and the Operand argument
		''' is not applied to it.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter , 
                            Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim _JoinCondition, OldJoin As JoinCondition
            Dim Key as String

            ' Without a FromJoinClause the key is the bare column name. "@Obra_Hen" becomes
            ' "Obra_Hen", the same key TearOff.Obra_Hen uses, so both calls share one condition.
            If (FromJoinClause is Nothing) Then
                Key = ColumnParameter.Name.Replace("@", "")
            Else 
                ' With a FromJoinClause the key is qualified by that clause's alias, giving
                ' "[alias].[Obra_Hen]", so the same column from two joined tables gives separate
                ' entries.
                Key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            'Verifica se ja tem um JoinCondition com a mesma chave, se sim passo o valor dele para Update
            If _joinparameter.JoinConditions.ContainsKey(Key) Then
                OldJoin = _joinparameter.JoinConditions(Key)
                _JoinCondition = OldJoin
            Else
                ' New conditions are created with the given operand and an empty value.
                _JoinCondition = New JoinCondition(Key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Registered through the JoinParameter's AddJoinCondition under the key computed
                ' above. Later calls with the same key then find it.
                _joinparameter.AddJoinCondition(_JoinCondition)
            End If

            Return _JoinCondition
            
        End Function
	
    
        ''' <summary>
        ''' Returns the cached condition or asks the tear-off for it. The tear-off reuses an
        ''' existing dictionary entry, so a new JoinClause over the same JoinParameter gets the same
        ''' condition.
        ''' </summary>
        Public ReadOnly Property Empresa_Hen() As JoinCondition
			Get	
				If not _Empresa_Hen_J Is Nothing Then Return _Empresa_Hen_J
				_Empresa_Hen_J = TearOff.Empresa_Hen
				Return _Empresa_Hen_J
			End Get
        End Property

		Private _Empresa_Hen_J As JoinCondition = Nothing
		
        Public ReadOnly Property NumIns_Hen() As JoinCondition
			Get	
				If not _NumIns_Hen_J Is Nothing Then Return _NumIns_Hen_J
				_NumIns_Hen_J = TearOff.NumIns_Hen
				Return _NumIns_Hen_J
			End Get
        End Property

		Private _NumIns_Hen_J As JoinCondition = Nothing
		
        Public ReadOnly Property Entrega_Hen() As JoinCondition
			Get	
				If not _Entrega_Hen_J Is Nothing Then Return _Entrega_Hen_J
				_Entrega_Hen_J = TearOff.Entrega_Hen
				Return _Entrega_Hen_J
			End Get
        End Property

		Private _Entrega_Hen_J As JoinCondition = Nothing
		
        Public ReadOnly Property NumOC_Hen() As JoinCondition
			Get	
				If not _NumOC_Hen_J Is Nothing Then Return _NumOC_Hen_J
				_NumOC_Hen_J = TearOff.NumOC_Hen
				Return _NumOC_Hen_J
			End Get
        End Property

		Private _NumOC_Hen_J As JoinCondition = Nothing
		
        Public ReadOnly Property Obra_Hen() As JoinCondition
			Get	
				If not _Obra_Hen_J Is Nothing Then Return _Obra_Hen_J
				_Obra_Hen_J = TearOff.Obra_Hen
				Return _Obra_Hen_J
			End Get
        End Property

		Private _Obra_Hen_J As JoinCondition = Nothing
		
        Public ReadOnly Property DtAtividade_Hen() As JoinCondition
			Get	
				If not _DtAtividade_Hen_J Is Nothing Then Return _DtAtividade_Hen_J
				_DtAtividade_Hen_J = TearOff.DtAtividade_Hen
				Return _DtAtividade_Hen_J
			End Get
        End Property

		Private _DtAtividade_Hen_J As JoinCondition = Nothing
		
        Public ReadOnly Property Qtde_Hen() As JoinCondition
			Get	
				If not _Qtde_Hen_J Is Nothing Then Return _Qtde_Hen_J
				_Qtde_Hen_J = TearOff.Qtde_Hen
				Return _Qtde_Hen_J
			End Get
        End Property

		Private _Qtde_Hen_J As JoinCondition = Nothing
		
        Public ReadOnly Property NumProc_Hen() As JoinCondition
			Get	
				If not _NumProc_Hen_J Is Nothing Then Return _NumProc_Hen_J
				_NumProc_Hen_J = TearOff.NumProc_Hen
				Return _NumProc_Hen_J
			End Get
        End Property

		Private _NumProc_Hen_J As JoinCondition = Nothing
		
        Public ReadOnly Property Usuario_Hen() As JoinCondition
			Get	
				If not _Usuario_Hen_J Is Nothing Then Return _Usuario_Hen_J
				_Usuario_Hen_J = TearOff.Usuario_Hen
				Return _Usuario_Hen_J
			End Get
        End Property

		Private _Usuario_Hen_J As JoinCondition = Nothing
		
        Public ReadOnly Property QtdeCancelada_Hen() As JoinCondition
			Get	
				If not _QtdeCancelada_Hen_J Is Nothing Then Return _QtdeCancelada_Hen_J
				_QtdeCancelada_Hen_J = TearOff.QtdeCancelada_Hen
				Return _QtdeCancelada_Hen_J
			End Get
        End Property

		Private _QtdeCancelada_Hen_J As JoinCondition = Nothing
		
        Public ReadOnly Property Preco_Hen() As JoinCondition
			Get	
				If not _Preco_Hen_J Is Nothing Then Return _Preco_Hen_J
				_Preco_Hen_J = TearOff.Preco_Hen
				Return _Preco_Hen_J
			End Get
        End Property

		Private _Preco_Hen_J As JoinCondition = Nothing
		
    	Private _joinparameter as JoinParameter
		''' <summary>
		''' Each property looks up the column-name key in the JoinParameter's dictionary. It returns
		''' the entry if present, or else creates an Equal condition with an empty value and
		''' registers it.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>Public Class TearOffJoinParameter
		
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	        Public ReadOnly Property Empresa_Hen() As JoinCondition
				Get	
					Dim join As JoinCondition = Nothing
					' The lookup key is the bare column name, matching the key AddJoinCondition
					' builds when FromJoinClause is Nothing.
					If (_clause.JoinConditions.ContainsKey(ColumnNames.Empresa_Hen)) Then
						join = _clause.JoinConditions(ColumnNames.Empresa_Hen)
					Else
						' Differs from AddJoinCondition in the last constructor argument: this
						' passes "HistoricoEntrega" where AddJoinCondition passes Nothing.
						join = new JoinCondition(ColumnNames.Empresa_Hen, Parameters.Empresa_Hen, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoEntrega")
						_clause.AddJoinCondition(join)
					End If
					Return join
				End Get
	        End Property
			
	        Public ReadOnly Property NumIns_Hen() As JoinCondition
				Get	
					Dim join As JoinCondition = Nothing
					If (_clause.JoinConditions.ContainsKey(ColumnNames.NumIns_Hen)) Then
						join = _clause.JoinConditions(ColumnNames.NumIns_Hen)
					Else
						join = new JoinCondition(ColumnNames.NumIns_Hen, Parameters.NumIns_Hen, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoEntrega")
						_clause.AddJoinCondition(join)
					End If
					Return join
				End Get
	        End Property
			
	        Public ReadOnly Property Entrega_Hen() As JoinCondition
				Get	
					Dim join As JoinCondition = Nothing
					If (_clause.JoinConditions.ContainsKey(ColumnNames.Entrega_Hen)) Then
						join = _clause.JoinConditions(ColumnNames.Entrega_Hen)
					Else
						join = new JoinCondition(ColumnNames.Entrega_Hen, Parameters.Entrega_Hen, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoEntrega")
						_clause.AddJoinCondition(join)
					End If
					Return join
				End Get
	        End Property
			
	        Public ReadOnly Property NumOC_Hen() As JoinCondition
				Get	
					Dim join As JoinCondition = Nothing
					If (_clause.JoinConditions.ContainsKey(ColumnNames.NumOC_Hen)) Then
						join = _clause.JoinConditions(ColumnNames.NumOC_Hen)
					Else
						join = new JoinCondition(ColumnNames.NumOC_Hen, Parameters.NumOC_Hen, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoEntrega")
						_clause.AddJoinCondition(join)
					End If
					Return join
				End Get
	        End Property
			
	        Public ReadOnly Property Obra_Hen() As JoinCondition
				Get	
					Dim join As JoinCondition = Nothing
					If (_clause.JoinConditions.ContainsKey(ColumnNames.Obra_Hen)) Then
						join = _clause.JoinConditions(ColumnNames.Obra_Hen)
					Else
						join = new JoinCondition(ColumnNames.Obra_Hen, Parameters.Obra_Hen, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoEntrega")
						_clause.AddJoinCondition(join)
					End If
					Return join
				End Get
	        End Property
			
	        Public ReadOnly Property DtAtividade_Hen() As JoinCondition
				Get	
					Dim join As JoinCondition = Nothing
					If (_clause.JoinConditions.ContainsKey(ColumnNames.DtAtividade_Hen)) Then
						join = _clause.JoinConditions(ColumnNames.DtAtividade_Hen)
					Else
						join = new JoinCondition(ColumnNames.DtAtividade_Hen, Parameters.DtAtividade_Hen, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoEntrega")
						_clause.AddJoinCondition(join)
					End If
					Return join
				End Get
	        End Property
			
	        Public ReadOnly Property Qtde_Hen() As JoinCondition
				Get	
					Dim join As JoinCondition = Nothing
					If (_clause.JoinConditions.ContainsKey(ColumnNames.Qtde_Hen)) Then
						join = _clause.JoinConditions(ColumnNames.Qtde_Hen)
					Else
						join = new JoinCondition(ColumnNames.Qtde_Hen, Parameters.Qtde_Hen, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoEntrega")
						_clause.AddJoinCondition(join)
					End If
					Return join
				End Get
	        End Property
			
	        Public ReadOnly Property NumProc_Hen() As JoinCondition
				Get	
					Dim join As JoinCondition = Nothing
					If (_clause.JoinConditions.ContainsKey(ColumnNames.NumProc_Hen)) Then
						join = _clause.JoinConditions(ColumnNames.NumProc_Hen)
					Else
						join = new JoinCondition(ColumnNames.NumProc_Hen, Parameters.NumProc_Hen, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoEntrega")
						_clause.AddJoinCondition(join)
					End If
					Return join
				End Get
	        End Property
			
	        Public ReadOnly Property Usuario_Hen() As JoinCondition
				Get	
					Dim join As JoinCondition = Nothing
					If (_clause.JoinConditions.ContainsKey(ColumnNames.Usuario_Hen)) Then
						join = _clause.JoinConditions(ColumnNames.Usuario_Hen)
					Else
						join = new JoinCondition(ColumnNames.Usuario_Hen, Parameters.Usuario_Hen, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoEntrega")
						_clause.AddJoinCondition(join)
					End If
					Return join
				End Get
	        End Property
			
	        Public ReadOnly Property QtdeCancelada_Hen() As JoinCondition
				Get	
					Dim join As JoinCondition = Nothing
					If (_clause.JoinConditions.ContainsKey(ColumnNames.QtdeCancelada_Hen)) Then
						join = _clause.JoinConditions(ColumnNames.QtdeCancelada_Hen)
					Else
						join = new JoinCondition(ColumnNames.QtdeCancelada_Hen, Parameters.QtdeCancelada_Hen, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoEntrega")
						_clause.AddJoinCondition(join)
					End If
					Return join
				End Get
	        End Property
			
	        Public ReadOnly Property Preco_Hen() As JoinCondition
				Get	
					Dim join As JoinCondition = Nothing
					If (_clause.JoinConditions.ContainsKey(ColumnNames.Preco_Hen)) Then
						join = _clause.JoinConditions(ColumnNames.Preco_Hen)
					Else
						join = new JoinCondition(ColumnNames.Preco_Hen, Parameters.Preco_Hen, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoEntrega")
						_clause.AddJoinCondition(join)
					End If
					Return join
				End Get
	        End Property
		
			
			Private _clause as JoinParameter
		End Class	
		
	End Class 

   ''' <summary>
   ''' Extends the dynamic-query join list with a typed indexer, so Joins(alias) hands back a
   ''' JoinClause for that table.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)>Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get			
                Dim j As JoinClause = Nothing
                ' An unknown alias returns Nothing. A known alias returns a new JoinClause on each
                ' call, wrapping the same stored JoinParameter, so the conditions persist but the
                ' _J caches start empty.
                If Me.Contains(JoinedAlias) Then j = New JoinClause(MyBase.Item(JoinedAlias))
				Return j
			End Get
		End Property
	End Class

End Class
