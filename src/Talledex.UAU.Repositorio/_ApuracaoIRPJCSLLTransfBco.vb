' Maps rows of the ApuracaoIRPJCSLLTransfBco table onto the base SqlClientEntity. It exposes each
' column of the current row as a typed property and as a string property. It builds the INSERT,
' UPDATE and DELETE commands with positional "?" parameters. It wraps the base Insert, Alter and
' Delete, which take an info object, with a required-field check and keeps the loaded rowset in
' step after a delete. Nested Where, Aggregate and Join helpers register conditions on the base
' Query under the table name set in the constructor. Rows must be loaded first, through LoadAll,
' LoadByPrimaryKey or a query, before Item, GetInfoData or the row lookup in AddNew(info) have
' anything to work on.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

'''<summary>
''' The generated superclass for the <see cref="ApuracaoIRPJCSLLTransfBco"></see> class.
'''
''' This class is generated automatically and should not be modified.
''' </summary>
Public MustInherit Class _ApuracaoIRPJCSLLTransfBco
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource holds the table name. Every SQL text built below uses it, and so does every
    ''' where parameter registered by the tear-offs, so it has to be set before any load or command
    ''' is built.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ApuracaoIRPJCSLLTransfBco"
    End Sub

    ''' <summary>
    ''' Adds nothing to the base behaviour. It keeps the parameterless AddNew callable next to the
    ''' AddNew(info) overload further down.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with no parameters by passing a Nothing list. Here the table name is
    ''' concatenated without brackets, while LoadByPrimaryKey wraps it in brackets.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim lstParametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, lstParametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads at most the row whose key matches. The final text is the parameter declarations built
    ''' from the list, then "SELECT * FROM [table] WHERE ", then the base primary-key predicate.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_aictb As Integer) As Boolean
        Dim lstParametros As New ListDictionary()
        Dim strWhere As String = ""

        ' The same list goes both to CriaDeclaracaoParametros and to LoadFromSql. So one parameter
        ' and value pair feeds both the declaration text and the execution.
        lstParametros.Add(Parameters.Num_aictb, Num_aictb)

        Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(lstParametros)
        ' strWhere is still empty at this point, so the text ends with "WHERE ". The predicate is
        ' assigned on the next line and appended only inside the LoadFromSql call, so that order
        ' has to stay.
        strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        strWhere = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(strSql & strWhere, lstParametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The Static local is kept per entity instance. The first call creates the column-name object
    ''' and every later call on the same instance returns that object.
    ''' </summary>
    Public Function ColumnNamesCOM() As ApuracaoIRPJCSLLTransfBcoColumnNames
        Static objColumnNames As ApuracaoIRPJCSLLTransfBcoColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New ApuracaoIRPJCSLLTransfBcoColumnNames()
        End If
        Return objColumnNames
    End Function

#Region "Properties"

    ''' <summary>
    ''' Each typed property passes its slot in fields and the column name to GetField, then reads or
    ''' writes through the base accessor for its type. All nine typed properties follow this
    ''' pattern, so a new column needs a MyFields slot as well.
    ''' </summary>
    Public Overridable Property Num_aictb() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_aictb, "Num_aictb"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_aictb, "Num_aictb"), Value)
        End Set
    End Property

    Public Overridable Property NumAicv_aictb() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumAicv_aictb, "NumAicv_aictb"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumAicv_aictb, "NumAicv_aictb"), Value)
        End Set
    End Property

    Public Overridable Property EmpresaTb_aictb() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaTb_aictb, "EmpresaTb_aictb"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaTb_aictb, "EmpresaTb_aictb"), Value)
        End Set
    End Property

    Public Overridable Property NumDocTb_aictb() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NumDocTb_aictb, "NumDocTb_aictb"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.NumDocTb_aictb, "NumDocTb_aictb"), Value)
        End Set
    End Property

    Public Overridable Property DataTb_aictb() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataTb_aictb, "DataTb_aictb"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataTb_aictb, "DataTb_aictb"), Value)
        End Set
    End Property

    Public Overridable Property BcoDebTb_aictb() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.BcoDebTb_aictb, "BcoDebTb_aictb"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.BcoDebTb_aictb, "BcoDebTb_aictb"), Value)
        End Set
    End Property

    Public Overridable Property ContaDebTb_aictb() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ContaDebTb_aictb, "ContaDebTb_aictb"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ContaDebTb_aictb, "ContaDebTb_aictb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double-typed column. Its command parameter is declared in Parameters as adDouble with the
    ''' extra values 18 and 6.
    ''' </summary>
    Public Overridable Property ValRecFinanceira_aictb() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValRecFinanceira_aictb, "ValRecFinanceira_aictb"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValRecFinanceira_aictb, "ValRecFinanceira_aictb"), Value)
        End Set
    End Property

    Public Overridable Property ValOutrasReceitas_aictb() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValOutrasReceitas_aictb, "ValOutrasReceitas_aictb"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValOutrasReceitas_aictb, "ValOutrasReceitas_aictb"), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' The getter returns "" for a NULL column and otherwise the base string form. The setter turns
    ''' "" into NULL and otherwise parses with SetIntegerAsString, then writes through the typed
    ''' property. So NULL and "" map to each other, while "0" stores 0 and not NULL. Every s_
    ''' property follows this pattern.
    ''' </summary>
    Public Overridable Property s_Num_aictb() As String
        Get
            Dim strValor As String
            If MyBase.IsColumnNull("Num_aictb") Then
                strValor = String.Empty
            Else
                strValor = MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_aictb, "Num_aictb"))
            End If
            Return strValor
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to "". So assigning Nothing also sets the
            ' column to NULL instead of trying to parse it.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_aictb")
            Else
                Num_aictb = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumAicv_aictb() As String
        Get
            Dim strValor As String
            If MyBase.IsColumnNull("NumAicv_aictb") Then
                strValor = String.Empty
            Else
                strValor = MyBase.GetIntegerAsString(MyBase.GetField(fields.NumAicv_aictb, "NumAicv_aictb"))
            End If
            Return strValor
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumAicv_aictb")
            Else
                NumAicv_aictb = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpresaTb_aictb() As String
        Get
            Dim strValor As String
            If MyBase.IsColumnNull("EmpresaTb_aictb") Then
                strValor = String.Empty
            Else
                strValor = MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaTb_aictb, "EmpresaTb_aictb"))
            End If
            Return strValor
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("EmpresaTb_aictb")
            Else
                EmpresaTb_aictb = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' On the string columns an empty string can never be stored through this property, because ""
    ''' is always turned into NULL before SetStringAsString is reached.
    ''' </summary>
    Public Overridable Property s_NumDocTb_aictb() As String
        Get
            Dim strValor As String
            If MyBase.IsColumnNull("NumDocTb_aictb") Then
                strValor = String.Empty
            Else
                strValor = MyBase.GetStringAsString(MyBase.GetField(fields.NumDocTb_aictb, "NumDocTb_aictb"))
            End If
            Return strValor
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumDocTb_aictb")
            Else
                NumDocTb_aictb = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Parsing the text into a date is left to SetDateTimeAsString and formatting to
    ''' GetDateTimeAsString. A non-empty value that does not parse fails inside that base call, not
    ''' here.
    ''' </summary>
    Public Overridable Property s_DataTb_aictb() As String
        Get
            Dim strValor As String
            If MyBase.IsColumnNull("DataTb_aictb") Then
                strValor = String.Empty
            Else
                strValor = MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataTb_aictb, "DataTb_aictb"))
            End If
            Return strValor
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataTb_aictb")
            Else
                DataTb_aictb = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_BcoDebTb_aictb() As String
        Get
            Dim strValor As String
            If MyBase.IsColumnNull("BcoDebTb_aictb") Then
                strValor = String.Empty
            Else
                strValor = MyBase.GetShortAsString(MyBase.GetField(fields.BcoDebTb_aictb, "BcoDebTb_aictb"))
            End If
            Return strValor
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("BcoDebTb_aictb")
            Else
                BcoDebTb_aictb = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ContaDebTb_aictb() As String
        Get
            Dim strValor As String
            If MyBase.IsColumnNull("ContaDebTb_aictb") Then
                strValor = String.Empty
            Else
                strValor = MyBase.GetStringAsString(MyBase.GetField(fields.ContaDebTb_aictb, "ContaDebTb_aictb"))
            End If
            Return strValor
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ContaDebTb_aictb")
            Else
                ContaDebTb_aictb = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValRecFinanceira_aictb() As String
        Get
            Dim strValor As String
            If MyBase.IsColumnNull("ValRecFinanceira_aictb") Then
                strValor = String.Empty
            Else
                strValor = MyBase.GetDoubleAsString(MyBase.GetField(fields.ValRecFinanceira_aictb, "ValRecFinanceira_aictb"))
            End If
            Return strValor
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValRecFinanceira_aictb")
            Else
                ValRecFinanceira_aictb = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValOutrasReceitas_aictb() As String
        Get
            Dim strValor As String
            If MyBase.IsColumnNull("ValOutrasReceitas_aictb") Then
                strValor = String.Empty
            Else
                strValor = MyBase.GetDoubleAsString(MyBase.GetField(fields.ValOutrasReceitas_aictb, "ValOutrasReceitas_aictb"))
            End If
            Return strValor
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValOutrasReceitas_aictb")
            Else
                ValOutrasReceitas_aictb = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The WhereClause is created on first access and kept in _whereClause. Every read returns that
    ''' one object, so its cached where parameters are shared by all callers of this entity.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Same lazy creation as Where, kept in _aggregateClause. Aggregate parameters cached there
    ''' stay registered until AggregateClauseReset.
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
    ''' The INSERT uses positional "?" placeholders. CreateParameters appends all nine parameters
    ''' with Num_aictb last. The loop lists the other eight as columns and placeholders. The ninth
    ''' "?" in "SELECT ? = SCOPE_IDENTITY()" lines up with Num_aictb, which is switched to output so
    ''' the new identity value comes back through it.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        Dim sbCampos As New StringBuilder()
        Dim sbValores As New StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        ' Each parameter name loses its "@" to become a column name. For example,
        ' "@EmpresaTb_aictb" adds "[EmpresaTb_aictb]," to the column list and "?," to the value
        ' list.
        For Each param As UAUADODB.Parameter In cmd.Parameters
            If param.Name <> Parameters.Num_aictb.Name Then
                sbCampos.Append("[")
                sbCampos.Append(param.Name.Replace("@", ""))
                sbCampos.Append("],")
                sbValores.Append("?,")
            End If
        Next

        ' The key parameter is looked up by its "@Num_aictb" name and made an output parameter.
        ' Only this parameter receives a value back from the statement.
        cmd.Parameters(Parameters.Num_aictb.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma from both lists. With eight columns the
        ' value list is "?,?,?,?,?,?,?,?" and the SELECT adds the ninth "?". Both lists always
        ' have content, because eight parameters always pass the filter.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, sbCampos.ToString(0, sbCampos.Length - 1), sbValores.ToString(0, sbValores.Length - 1), "?")

        Return cmd
    End Function

    ''' <summary>
    ''' The update uses the same nine parameters, Num_aictb included. The statement text is produced
    ''' by GetSQLUpdate from that collection, so the parameter order from CreateParameters reaches
    ''' it too.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' A delete needs only the key. The declaration text from CriaDeclaracaoParametros comes first,
    ''' then the DELETE with the base primary-key predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_aictb)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The order matters. The positional binding in GetInsertCommand depends on Num_aictb being
    ''' appended last. A new column's parameter belongs before Num_aictb, with matching entries in
    ''' Parameters, ColumnNames, MyFields and the clause classes.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.NumAicv_aictb)
        cmd.Parameters.Append(Parameters.EmpresaTb_aictb)
        cmd.Parameters.Append(Parameters.NumDocTb_aictb)
        cmd.Parameters.Append(Parameters.DataTb_aictb)
        cmd.Parameters.Append(Parameters.BcoDebTb_aictb)
        cmd.Parameters.Append(Parameters.ContaDebTb_aictb)
        cmd.Parameters.Append(Parameters.ValRecFinanceira_aictb)
        cmd.Parameters.Append(Parameters.ValOutrasReceitas_aictb)
        cmd.Parameters.Append(Parameters.Num_aictb)
    End Sub

    ''' <summary>
    ''' The primary key and the identity field are the same column. That is why GetInsertCommand
    ''' leaves it out of the column list and reads it back as output.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_aictb"}
    End Function

    Protected Overrides Function GetIdentityField() As String
        Return "Num_aictb"
    End Function

    ''' <summary>
    ''' Moves the cursor by rewinding and then stepping forward, so Index is zero-based and the cost
    ''' grows with Index. For example, Index 2 rewinds and then steps twice, landing on the third
    ''' row. An Index of 0 or less stays on the first row. An Index at or past RowCount steps
    ''' RowCount - 1 times from the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' With RowCount 0, any Index of 0 or more takes this branch. Rewind runs, and the loop
            ' from 0 to -2 does nothing.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' For Index 1 the loop runs once (i = 0 to 0), so the cursor ends on the second row.
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' The proxy is created and handed to the base Query once, on first access. Later reads return
    ''' the same proxy, so joins added through it are the ones the query uses.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#Region "Validações"

    ''' <summary>
    ''' Verifica campos obrigatórios
    ''' </summary>
    ''' <param name="objApuracaoIRPJCSLLTransfBcoInfo">objApuracaoIRPJCSLLTransfBcoInfo</param>
    ''' <remarks>
    ''' - NumDocTb_aictb
    ''' - DataTb_aictb
    ''' - ContaDebTb_aictb
    ''' </remarks>
    Private Overloads Sub ValidaDados(objApuracaoIRPJCSLLTransfBcoInfo As ApuracaoIRPJCSLLTransfBcoInfo)
        ' The only check so far is the required-field test. The Catch uses a bare Throw, which
        ' passes the original exception up unchanged.
        Try
            Me.ValidaDadosNotNull(objApuracaoIRPJCSLLTransfBcoInfo)

        Catch Excecao As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_aictb As Int32)

    End Sub

    ''' <summary>
    ''' Verifica se os valores não nulos foram preenchidos de acordo com a modelagem
    ''' </summary>
    ''' <param name="objApuracaoIRPJCSLLTransfBcoInfo">objApuracaoIRPJCSLLTransfBcoInfo</param>
    ''' <remarks>- NumDocTb_aictb
    ''' - DataTb_aictb
    ''' - ContaDebTb_aictb</remarks>
    Private Sub ValidaDadosNotNull(objApuracaoIRPJCSLLTransfBcoInfo As ApuracaoIRPJCSLLTransfBcoInfo)
        ' Collects the names of every missing field before throwing, so one exception reports all
        ' of them rather than only the first.
        Dim stringCamposNaoPreenchidos As String = ""

        Try
            ' Only Nothing counts as missing here, so an empty string passes this check.
            If objApuracaoIRPJCSLLTransfBcoInfo.NumDocTb_aictb Is Nothing Then
                stringCamposNaoPreenchidos += "NumDocTb_aictb,"
            End If

            ' The date counts as missing when it equals the DateTime that CDate produces from the
            ' midnight literal. A DateTime left unset on the info object is compared against that
            ' value.
            If objApuracaoIRPJCSLLTransfBcoInfo.DataTb_aictb = CDate("#12:00:00 AM#") Then
                stringCamposNaoPreenchidos += "DataTb_aictb,"
            End If

            If objApuracaoIRPJCSLLTransfBcoInfo.ContaDebTb_aictb Is Nothing Then
                stringCamposNaoPreenchidos += "ContaDebTb_aictb,"
            End If

            ' If both NumDocTb_aictb and ContaDebTb_aictb are Nothing, the second argument is
            ' "NumDocTb_aictb,ContaDebTb_aictb,", with its trailing comma kept. If nothing is
            ' missing, no exception is raised.
            If stringCamposNaoPreenchidos <> "" Then
                Throw New ExceptionValoresInvalidos("", stringCamposNaoPreenchidos)
            End If

        Catch Excecao As Exception
            Throw
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Prepara entity para incluir
    ''' </summary>
    ''' <param name="objApuracaoIRPJCSLLTransfBcoInfo">objApuracaoIRPJCSLLTransfBcoInfo</param>
    ''' <remarks>
    ''' Verifica se já existe um ApuracaoIRPJCSLLTransfBco cadastrado
    ''' Realiza updates dos dados não chaves
    ''' </remarks>
    Public Overloads Sub AddNew(objApuracaoIRPJCSLLTransfBcoInfo As ApuracaoIRPJCSLLTransfBcoInfo)
        ' Validation runs before any row is touched, so invalid info never adds or changes a row
        ' in the local rowset.
        Try
            ValidaDados(objApuracaoIRPJCSLLTransfBcoInfo)

            ' When rows are loaded, it first looks for a row with the same key. If the search ends
            ' at EOF, a new row is added. Otherwise the found row becomes current and is
            ' overwritten below, so no duplicate is created. With no rows loaded, a new row is
            ' always added.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objApuracaoIRPJCSLLTransfBcoInfo)

                If DirectCast(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Num_aictb is never copied. It is the identity column named by GetIdentityField. In a
            ' matched row it already equals the info's key.
            Me.NumAicv_aictb = objApuracaoIRPJCSLLTransfBcoInfo.NumAicv_aictb
            Me.EmpresaTb_aictb = objApuracaoIRPJCSLLTransfBcoInfo.EmpresaTb_aictb
            Me.NumDocTb_aictb = objApuracaoIRPJCSLLTransfBcoInfo.NumDocTb_aictb
            Me.DataTb_aictb = objApuracaoIRPJCSLLTransfBcoInfo.DataTb_aictb
            Me.BcoDebTb_aictb = objApuracaoIRPJCSLLTransfBcoInfo.BcoDebTb_aictb
            Me.ContaDebTb_aictb = objApuracaoIRPJCSLLTransfBcoInfo.ContaDebTb_aictb
            Me.ValRecFinanceira_aictb = objApuracaoIRPJCSLLTransfBcoInfo.ValRecFinanceira_aictb
            Me.ValOutrasReceitas_aictb = objApuracaoIRPJCSLLTransfBcoInfo.ValOutrasReceitas_aictb
        Catch Excecao As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Insere um ApuracaoIRPJCSLLTransfBco
    ''' </summary>
    ''' <param name="objApuracaoIRPJCSLLTransfBcoInfo">objApuracaoIRPJCSLLTransfBcoInfo</param>
    ''' <returns>Num_aictb inserido</returns>
    Public Overloads Function Insert(objApuracaoIRPJCSLLTransfBcoInfo As ApuracaoIRPJCSLLTransfBcoInfo) As Int32
        ' Validates, then hands the info object to the base Insert. The return value is read from
        ' the info object after that call, so it is whatever Num_aictb the object holds at that
        ' point.
        Try
            ValidaDados(objApuracaoIRPJCSLLTransfBcoInfo)

            MyBase.Insert(objApuracaoIRPJCSLLTransfBcoInfo)

            Return objApuracaoIRPJCSLLTransfBcoInfo.Num_aictb
        Catch Excecao As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Altera um ApuracaoIRPJCSLLTransfBco
    ''' </summary>
    ''' <param name="objApuracaoIRPJCSLLTransfBcoInfo">objApuracaoIRPJCSLLTransfBcoInfo</param>
    Public Overloads Sub Alter(objApuracaoIRPJCSLLTransfBcoInfo As ApuracaoIRPJCSLLTransfBcoInfo)
        Try
            ' Applies the same required-field check as Insert before the base Alter runs.
            ValidaDados(objApuracaoIRPJCSLLTransfBcoInfo)

            MyBase.Alter(objApuracaoIRPJCSLLTransfBcoInfo)
        Catch Excecao As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclui um ApuracaoIRPJCSLLTransfBco
    ''' </summary>
    ''' <param name="Num_aictb">Num_aictb</param>
    Public Overloads Sub Delete(ByVal Num_aictb As Int32)
        ' Builds an info object that has only the key set and sends it through Delete(info). That
        ' way the local rowset is updated as well, not just the database.
        Try
            ValidaDELETE(Num_aictb)

            Dim objApuracaoIRPJCSLLTransfBcoInfo As New ApuracaoIRPJCSLLTransfBcoInfo
            objApuracaoIRPJCSLLTransfBcoInfo.Num_aictb = Num_aictb


            Me.Delete(objApuracaoIRPJCSLLTransfBcoInfo)
        Catch Excecao As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclui um ApuracaoIRPJCSLLTransfBco
    ''' </summary>
    ''' <param name="objApuracaoIRPJCSLLTransfBcoInfo">objApuracaoIRPJCSLLTransfBcoInfo</param>
    Public Overloads Sub Delete(objApuracaoIRPJCSLLTransfBcoInfo As ApuracaoIRPJCSLLTransfBcoInfo)
        Try

            ValidaDELETE(objApuracaoIRPJCSLLTransfBcoInfo.Num_aictb)

            ' The database delete comes first. The steps below only mirror it in the rows already
            ' loaded, and they are skipped entirely when RowCount is 0.
            MyBase.Delete(objApuracaoIRPJCSLLTransfBcoInfo)

            If Me.RowCount <> 0 Then
                ' The cursor position and filter are saved before FindByPrimaryKey moves the
                ' cursor. RestaurarPosicaoFiltro puts them back afterwards.
                Me.ArmazenarPosicaoEFiltro()

                ' The lookup uses a fresh info object with only Num_aictb set, so its other
                ' members stay at their defaults whatever the caller's object held.
                Dim objApuracaoIRPJCSLLTransfBcoInfoAuxiliar As New ApuracaoIRPJCSLLTransfBcoInfo
                objApuracaoIRPJCSLLTransfBcoInfoAuxiliar.Num_aictb = objApuracaoIRPJCSLLTransfBcoInfo.Num_aictb
                Me.FindByPrimaryKey(objApuracaoIRPJCSLLTransfBcoInfoAuxiliar)

                If Not DirectCast(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' The recordset delete uses adAffectCurrent, so only the row just found is
                    ' removed. AcceptChanges is then applied to that same current record alone.
                    DirectCast(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If

        Catch Excecao As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Retorna os dados da Entidade ApuracaoIRPJCSLLTransfBco
    ''' </summary>
    ''' <returns>ApuracaoIRPJCSLLTransfBcoInfo</returns>
    Public Function GetInfoData() As ApuracaoIRPJCSLLTransfBcoInfo
        Dim objApuracaoIRPJCSLLTransfBcoInfo As New ApuracaoIRPJCSLLTransfBcoInfo

        ' Fields are copied unless EOF or BOF is true, which is the case when there is no
        ' current row. In that case the returned object holds only default values.
        If Not (DirectCast(Me.DefaultView, UAUADODB.RecordsetClass).EOF OrElse DirectCast(Me.DefaultView, UAUADODB.RecordsetClass).BOF) Then
            ' Values are read through the typed properties, not the s_ ones. So the info object
            ' receives typed values and not strings, even for NULL columns.
            objApuracaoIRPJCSLLTransfBcoInfo.Num_aictb = Num_aictb
            objApuracaoIRPJCSLLTransfBcoInfo.NumAicv_aictb = NumAicv_aictb
            objApuracaoIRPJCSLLTransfBcoInfo.EmpresaTb_aictb = EmpresaTb_aictb
            objApuracaoIRPJCSLLTransfBcoInfo.NumDocTb_aictb = NumDocTb_aictb
            objApuracaoIRPJCSLLTransfBcoInfo.DataTb_aictb = DataTb_aictb
            objApuracaoIRPJCSLLTransfBcoInfo.BcoDebTb_aictb = BcoDebTb_aictb
            objApuracaoIRPJCSLLTransfBcoInfo.ContaDebTb_aictb = ContaDebTb_aictb
            objApuracaoIRPJCSLLTransfBcoInfo.ValRecFinanceira_aictb = ValRecFinanceira_aictb
            objApuracaoIRPJCSLLTransfBcoInfo.ValOutrasReceitas_aictb = ValOutrasReceitas_aictb
        End If

        Return objApuracaoIRPJCSLLTransfBcoInfo
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Every property calls CriaADODBAParameter again on each read instead of caching the result.
    ''' Each one carries the "@" name, the SQL type and a size, for example 15 and 20 for the two
    ''' VarChar columns. Once "@" is removed the names must equal the column names, because
    ''' GetInsertCommand uses them as the column list.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_aictb() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_aictb", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumAicv_aictb() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumAicv_aictb", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaTb_aictb() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaTb_aictb", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumDocTb_aictb() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumDocTb_aictb", SqlDbType.VarChar, 15)
            End Get
        End Property

        Public Shared ReadOnly Property DataTb_aictb() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataTb_aictb", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property BcoDebTb_aictb() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BcoDebTb_aictb", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ContaDebTb_aictb() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ContaDebTb_aictb", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property ValRecFinanceira_aictb() As UAUADODB.Parameter
            Get
                ' The two Double parameters use the overload that takes an ADO data type, and pass
                ' 18 and CShort(6) as given, unlike the SqlDbType-based parameters above.
                Return UAUADODBUtil.CriaADODBAParameter("@ValRecFinanceira_aictb", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property

        Public Shared ReadOnly Property ValOutrasReceitas_aictb() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValOutrasReceitas_aictb", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' ComClass exposes these column names as COM properties, reached through ColumnNamesCOM.
    ''' ColumnNames below holds the same strings as constants and is hidden from COM, so the two
    ''' lists have to stay in step.
    ''' </summary>
    <ComClass()> _
    Public Class ApuracaoIRPJCSLLTransfBcoColumnNames

        Public Sub New()
            MyBase.New()
        End Sub

        Public ReadOnly Property Num_aictb() As String
            Get
                Return "Num_aictb"
            End Get
        End Property

        Public ReadOnly Property NumAicv_aictb() As String
            Get
                Return "NumAicv_aictb"
            End Get
        End Property

        Public ReadOnly Property EmpresaTb_aictb() As String
            Get
                Return "EmpresaTb_aictb"
            End Get
        End Property

        Public ReadOnly Property NumDocTb_aictb() As String
            Get
                Return "NumDocTb_aictb"
            End Get
        End Property

        Public ReadOnly Property DataTb_aictb() As String
            Get
                Return "DataTb_aictb"
            End Get
        End Property

        Public ReadOnly Property BcoDebTb_aictb() As String
            Get
                Return "BcoDebTb_aictb"
            End Get
        End Property

        Public ReadOnly Property ContaDebTb_aictb() As String
            Get
                Return "ContaDebTb_aictb"
            End Get
        End Property

        Public ReadOnly Property ValRecFinanceira_aictb() As String
            Get
                Return "ValRecFinanceira_aictb"
            End Get
        End Property

        Public ReadOnly Property ValOutrasReceitas_aictb() As String
            Get
                Return "ValOutrasReceitas_aictb"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants name the columns for the where, aggregate and join tear-offs. They must
    ''' match the literal names passed to GetField and IsColumnNull in the properties above.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Num_aictb As String = "Num_aictb"
        Public Const NumAicv_aictb As String = "NumAicv_aictb"
        Public Const EmpresaTb_aictb As String = "EmpresaTb_aictb"
        Public Const NumDocTb_aictb As String = "NumDocTb_aictb"
        Public Const DataTb_aictb As String = "DataTb_aictb"
        Public Const BcoDebTb_aictb As String = "BcoDebTb_aictb"
        Public Const ContaDebTb_aictb As String = "ContaDebTb_aictb"
        Public Const ValRecFinanceira_aictb As String = "ValRecFinanceira_aictb"
        Public Const ValOutrasReceitas_aictb As String = "ValOutrasReceitas_aictb"
    End Class
#End Region

    ''' <summary>
    ''' One Field slot per column. The typed properties hand a slot, together with the column name,
    ''' to GetField. Each entity has its own MyFields instance, held in fields.
    ''' </summary>
    Private Class MyFields
        Public Property Num_aictb As UAUADODB.Field
        Public Property NumAicv_aictb As UAUADODB.Field
        Public Property EmpresaTb_aictb As UAUADODB.Field
        Public Property NumDocTb_aictb As UAUADODB.Field
        Public Property DataTb_aictb As UAUADODB.Field
        Public Property BcoDebTb_aictb As UAUADODB.Field
        Public Property ContaDebTb_aictb As UAUADODB.Field
        Public Property ValRecFinanceira_aictb As UAUADODB.Field
        Public Property ValOutrasReceitas_aictb As UAUADODB.Field
    End Class

#Region "Where Clause"
    ''' <summary>
    ''' A column's condition can be reached two ways. A TearOff property builds and registers a new
    ''' Equal WhereParameter on every read. The direct property keeps the first one it gets. So
    ''' reading Where.DataTb_aictb twice registers one condition, while reading
    ''' Where.TearOff.DataTb_aictb twice registers two on the same column.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' The tear-off keeps a reference to its owning WhereClause. It reaches the entity's Query
        ''' and QuerySource through that clause's _entity.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_aictb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_aictb, Parameters.Num_aictb, WhereParameter.Operand.Equal)
                    ' Each parameter is registered under QuerySource, the table name, together
                    ' with its column name and the matching Parameters factory object.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAicv_aictb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAicv_aictb, Parameters.NumAicv_aictb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaTb_aictb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaTb_aictb, Parameters.EmpresaTb_aictb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumDocTb_aictb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumDocTb_aictb, Parameters.NumDocTb_aictb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTb_aictb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataTb_aictb, Parameters.DataTb_aictb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BcoDebTb_aictb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.BcoDebTb_aictb, Parameters.BcoDebTb_aictb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaDebTb_aictb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ContaDebTb_aictb, Parameters.ContaDebTb_aictb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValRecFinanceira_aictb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValRecFinanceira_aictb, Parameters.ValRecFinanceira_aictb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValOutrasReceitas_aictb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValOutrasReceitas_aictb, Parameters.ValOutrasReceitas_aictb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' After the first read, _Num_aictb_W holds the parameter, so later reads return the same
        ''' object without registering it again. Every direct where property below works this way.
        ''' </summary>
        Public ReadOnly Property Num_aictb() As WhereParameter
            Get
                If _Num_aictb_W Is Nothing Then
                    _Num_aictb_W = TearOff.Num_aictb
                End If
                Return _Num_aictb_W
            End Get
        End Property

        Public ReadOnly Property NumAicv_aictb() As WhereParameter
            Get
                If _NumAicv_aictb_W Is Nothing Then
                    _NumAicv_aictb_W = TearOff.NumAicv_aictb
                End If
                Return _NumAicv_aictb_W
            End Get
        End Property

        Public ReadOnly Property EmpresaTb_aictb() As WhereParameter
            Get
                If _EmpresaTb_aictb_W Is Nothing Then
                    _EmpresaTb_aictb_W = TearOff.EmpresaTb_aictb
                End If
                Return _EmpresaTb_aictb_W
            End Get
        End Property

        Public ReadOnly Property NumDocTb_aictb() As WhereParameter
            Get
                If _NumDocTb_aictb_W Is Nothing Then
                    _NumDocTb_aictb_W = TearOff.NumDocTb_aictb
                End If
                Return _NumDocTb_aictb_W
            End Get
        End Property

        Public ReadOnly Property DataTb_aictb() As WhereParameter
            Get
                If _DataTb_aictb_W Is Nothing Then
                    _DataTb_aictb_W = TearOff.DataTb_aictb
                End If
                Return _DataTb_aictb_W
            End Get
        End Property

        Public ReadOnly Property BcoDebTb_aictb() As WhereParameter
            Get
                If _BcoDebTb_aictb_W Is Nothing Then
                    _BcoDebTb_aictb_W = TearOff.BcoDebTb_aictb
                End If
                Return _BcoDebTb_aictb_W
            End Get
        End Property

        Public ReadOnly Property ContaDebTb_aictb() As WhereParameter
            Get
                If _ContaDebTb_aictb_W Is Nothing Then
                    _ContaDebTb_aictb_W = TearOff.ContaDebTb_aictb
                End If
                Return _ContaDebTb_aictb_W
            End Get
        End Property

        Public ReadOnly Property ValRecFinanceira_aictb() As WhereParameter
            Get
                If _ValRecFinanceira_aictb_W Is Nothing Then
                    _ValRecFinanceira_aictb_W = TearOff.ValRecFinanceira_aictb
                End If
                Return _ValRecFinanceira_aictb_W
            End Get
        End Property

        Public ReadOnly Property ValOutrasReceitas_aictb() As WhereParameter
            Get
                If _ValOutrasReceitas_aictb_W Is Nothing Then
                    _ValOutrasReceitas_aictb_W = TearOff.ValOutrasReceitas_aictb
                End If
                Return _ValOutrasReceitas_aictb_W
            End Get
        End Property

        Private _Num_aictb_W As WhereParameter = Nothing
        Private _NumAicv_aictb_W As WhereParameter = Nothing
        Private _EmpresaTb_aictb_W As WhereParameter = Nothing
        Private _NumDocTb_aictb_W As WhereParameter = Nothing
        Private _DataTb_aictb_W As WhereParameter = Nothing
        Private _BcoDebTb_aictb_W As WhereParameter = Nothing
        Private _ContaDebTb_aictb_W As WhereParameter = Nothing
        Private _ValRecFinanceira_aictb_W As WhereParameter = Nothing
        Private _ValOutrasReceitas_aictb_W As WhereParameter = Nothing

        ''' <summary>
        ''' The caches and the base Query are cleared together. Clearing only the caches would leave
        ''' old conditions in the query. Flushing only the query would leave the cached properties
        ''' returning parameters that are no longer registered, and later reads would not add them
        ''' back.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_aictb_W = Nothing
            _NumAicv_aictb_W = Nothing
            _EmpresaTb_aictb_W = Nothing
            _NumDocTb_aictb_W = Nothing
            _DataTb_aictb_W = Nothing
            _BcoDebTb_aictb_W = Nothing
            _ContaDebTb_aictb_W = Nothing
            _ValRecFinanceira_aictb_W = Nothing
            _ValOutrasReceitas_aictb_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Works like WhereClause but for aggregates. Tear-off reads register a new AggregateParameter
    ''' through AddAggregateParameter, with no table name passed, and the direct properties cache
    ''' the first one per column.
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

#Region "TearOff's"
        ''' <summary>
        ''' Holds the owning AggregateClause so each property can reach the entity's Query. Each
        ''' read registers one more aggregate parameter.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_aictb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_aictb, Parameters.Num_aictb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAicv_aictb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAicv_aictb, Parameters.NumAicv_aictb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaTb_aictb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaTb_aictb, Parameters.EmpresaTb_aictb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumDocTb_aictb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumDocTb_aictb, Parameters.NumDocTb_aictb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTb_aictb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataTb_aictb, Parameters.DataTb_aictb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BcoDebTb_aictb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BcoDebTb_aictb, Parameters.BcoDebTb_aictb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaDebTb_aictb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContaDebTb_aictb, Parameters.ContaDebTb_aictb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValRecFinanceira_aictb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValRecFinanceira_aictb, Parameters.ValRecFinanceira_aictb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValOutrasReceitas_aictb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValOutrasReceitas_aictb, Parameters.ValOutrasReceitas_aictb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Caches the first aggregate parameter for the column, so repeated reads register it only
        ''' once. AggregateClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Num_aictb() As AggregateParameter
            Get
                If _Num_aictb_W Is Nothing Then
                    _Num_aictb_W = TearOff.Num_aictb
                End If
                Return _Num_aictb_W
            End Get
        End Property

        Public ReadOnly Property NumAicv_aictb() As AggregateParameter
            Get
                If _NumAicv_aictb_W Is Nothing Then
                    _NumAicv_aictb_W = TearOff.NumAicv_aictb
                End If
                Return _NumAicv_aictb_W
            End Get
        End Property

        Public ReadOnly Property EmpresaTb_aictb() As AggregateParameter
            Get
                If _EmpresaTb_aictb_W Is Nothing Then
                    _EmpresaTb_aictb_W = TearOff.EmpresaTb_aictb
                End If
                Return _EmpresaTb_aictb_W
            End Get
        End Property

        Public ReadOnly Property NumDocTb_aictb() As AggregateParameter
            Get
                If _NumDocTb_aictb_W Is Nothing Then
                    _NumDocTb_aictb_W = TearOff.NumDocTb_aictb
                End If
                Return _NumDocTb_aictb_W
            End Get
        End Property

        Public ReadOnly Property DataTb_aictb() As AggregateParameter
            Get
                If _DataTb_aictb_W Is Nothing Then
                    _DataTb_aictb_W = TearOff.DataTb_aictb
                End If
                Return _DataTb_aictb_W
            End Get
        End Property

        Public ReadOnly Property BcoDebTb_aictb() As AggregateParameter
            Get
                If _BcoDebTb_aictb_W Is Nothing Then
                    _BcoDebTb_aictb_W = TearOff.BcoDebTb_aictb
                End If
                Return _BcoDebTb_aictb_W
            End Get
        End Property

        Public ReadOnly Property ContaDebTb_aictb() As AggregateParameter
            Get
                If _ContaDebTb_aictb_W Is Nothing Then
                    _ContaDebTb_aictb_W = TearOff.ContaDebTb_aictb
                End If
                Return _ContaDebTb_aictb_W
            End Get
        End Property

        Public ReadOnly Property ValRecFinanceira_aictb() As AggregateParameter
            Get
                If _ValRecFinanceira_aictb_W Is Nothing Then
                    _ValRecFinanceira_aictb_W = TearOff.ValRecFinanceira_aictb
                End If
                Return _ValRecFinanceira_aictb_W
            End Get
        End Property

        Public ReadOnly Property ValOutrasReceitas_aictb() As AggregateParameter
            Get
                If _ValOutrasReceitas_aictb_W Is Nothing Then
                    _ValOutrasReceitas_aictb_W = TearOff.ValOutrasReceitas_aictb
                End If
                Return _ValOutrasReceitas_aictb_W
            End Get
        End Property

        Private _Num_aictb_W As AggregateParameter = Nothing
        Private _NumAicv_aictb_W As AggregateParameter = Nothing
        Private _EmpresaTb_aictb_W As AggregateParameter = Nothing
        Private _NumDocTb_aictb_W As AggregateParameter = Nothing
        Private _DataTb_aictb_W As AggregateParameter = Nothing
        Private _BcoDebTb_aictb_W As AggregateParameter = Nothing
        Private _ContaDebTb_aictb_W As AggregateParameter = Nothing
        Private _ValRecFinanceira_aictb_W As AggregateParameter = Nothing
        Private _ValOutrasReceitas_aictb_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes them from the base Query. This is
        ''' done for the same reason WhereClauseReset clears its caches and flushes the query
        ''' together.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_aictb_W = Nothing
            _NumAicv_aictb_W = Nothing
            _EmpresaTb_aictb_W = Nothing
            _NumDocTb_aictb_W = Nothing
            _DataTb_aictb_W = Nothing
            _BcoDebTb_aictb_W = Nothing
            _ContaDebTb_aictb_W = Nothing
            _ValRecFinanceira_aictb_W = Nothing
            _ValOutrasReceitas_aictb_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter. Conditions are kept in its JoinConditions dictionary by column key,
    ''' so asking again for the same column returns the condition already stored.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' This tear-off holds the JoinParameter itself, not the JoinClause, so its conditions
            ''' go directly into the shared dictionary.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                _clause = clause
            End Sub

            Public ReadOnly Property Num_aictb() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    ' Unlike the where tear-offs, this looks the column name up first. Repeated
                    ' reads return the existing condition instead of adding another. A new
                    ' condition gets Equal, the table name, and empty or Nothing for the remaining
                    ' arguments.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_aictb) Then
                        where = _clause.JoinConditions(ColumnNames.Num_aictb)
                    Else
                        where = New JoinCondition(ColumnNames.Num_aictb, Parameters.Num_aictb, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLTransfBco")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAicv_aictb() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumAicv_aictb) Then
                        where = _clause.JoinConditions(ColumnNames.NumAicv_aictb)
                    Else
                        where = New JoinCondition(ColumnNames.NumAicv_aictb, Parameters.NumAicv_aictb, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLTransfBco")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaTb_aictb() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaTb_aictb) Then
                        where = _clause.JoinConditions(ColumnNames.EmpresaTb_aictb)
                    Else
                        where = New JoinCondition(ColumnNames.EmpresaTb_aictb, Parameters.EmpresaTb_aictb, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLTransfBco")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumDocTb_aictb() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumDocTb_aictb) Then
                        where = _clause.JoinConditions(ColumnNames.NumDocTb_aictb)
                    Else
                        where = New JoinCondition(ColumnNames.NumDocTb_aictb, Parameters.NumDocTb_aictb, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLTransfBco")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTb_aictb() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataTb_aictb) Then
                        where = _clause.JoinConditions(ColumnNames.DataTb_aictb)
                    Else
                        where = New JoinCondition(ColumnNames.DataTb_aictb, Parameters.DataTb_aictb, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLTransfBco")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property BcoDebTb_aictb() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey(ColumnNames.BcoDebTb_aictb) Then
                        where = _clause.JoinConditions(ColumnNames.BcoDebTb_aictb)
                    Else
                        where = New JoinCondition(ColumnNames.BcoDebTb_aictb, Parameters.BcoDebTb_aictb, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLTransfBco")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaDebTb_aictb() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ContaDebTb_aictb) Then
                        where = _clause.JoinConditions(ColumnNames.ContaDebTb_aictb)
                    Else
                        where = New JoinCondition(ColumnNames.ContaDebTb_aictb, Parameters.ContaDebTb_aictb, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLTransfBco")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValRecFinanceira_aictb() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValRecFinanceira_aictb) Then
                        where = _clause.JoinConditions(ColumnNames.ValRecFinanceira_aictb)
                    Else
                        where = New JoinCondition(ColumnNames.ValRecFinanceira_aictb, Parameters.ValRecFinanceira_aictb, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLTransfBco")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValOutrasReceitas_aictb() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValOutrasReceitas_aictb) Then
                        where = _clause.JoinConditions(ColumnNames.ValOutrasReceitas_aictb)
                    Else
                        where = New JoinCondition(ColumnNames.ValOutrasReceitas_aictb, Parameters.ValOutrasReceitas_aictb, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLTransfBco")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' Returns the same condition the tear-off would. Caching it in _Num_aictb_J only skips the
        ''' dictionary lookup on later reads.
        ''' </summary>
        Public ReadOnly Property Num_aictb() As JoinCondition
            Get
                If _Num_aictb_J Is Nothing Then
                    _Num_aictb_J = TearOff.Num_aictb
                End If
                Return _Num_aictb_J
            End Get
        End Property

        Public ReadOnly Property NumAicv_aictb() As JoinCondition
            Get
                If _NumAicv_aictb_J Is Nothing Then
                    _NumAicv_aictb_J = TearOff.NumAicv_aictb
                End If
                Return _NumAicv_aictb_J
            End Get
        End Property

        Public ReadOnly Property EmpresaTb_aictb() As JoinCondition
            Get
                If _EmpresaTb_aictb_J Is Nothing Then
                    _EmpresaTb_aictb_J = TearOff.EmpresaTb_aictb
                End If
                Return _EmpresaTb_aictb_J
            End Get
        End Property

        Public ReadOnly Property NumDocTb_aictb() As JoinCondition
            Get
                If _NumDocTb_aictb_J Is Nothing Then
                    _NumDocTb_aictb_J = TearOff.NumDocTb_aictb
                End If
                Return _NumDocTb_aictb_J
            End Get
        End Property

        Public ReadOnly Property DataTb_aictb() As JoinCondition
            Get
                If _DataTb_aictb_J Is Nothing Then
                    _DataTb_aictb_J = TearOff.DataTb_aictb
                End If
                Return _DataTb_aictb_J
            End Get
        End Property

        Public ReadOnly Property BcoDebTb_aictb() As JoinCondition
            Get
                If _BcoDebTb_aictb_J Is Nothing Then
                    _BcoDebTb_aictb_J = TearOff.BcoDebTb_aictb
                End If
                Return _BcoDebTb_aictb_J
            End Get
        End Property

        Public ReadOnly Property ContaDebTb_aictb() As JoinCondition
            Get
                If _ContaDebTb_aictb_J Is Nothing Then
                    _ContaDebTb_aictb_J = TearOff.ContaDebTb_aictb
                End If
                Return _ContaDebTb_aictb_J
            End Get
        End Property

        Public ReadOnly Property ValRecFinanceira_aictb() As JoinCondition
            Get
                If _ValRecFinanceira_aictb_J Is Nothing Then
                    _ValRecFinanceira_aictb_J = TearOff.ValRecFinanceira_aictb
                End If
                Return _ValRecFinanceira_aictb_J
            End Get
        End Property

        Public ReadOnly Property ValOutrasReceitas_aictb() As JoinCondition
            Get
                If _ValOutrasReceitas_aictb_J Is Nothing Then
                    _ValOutrasReceitas_aictb_J = TearOff.ValOutrasReceitas_aictb
                End If
                Return _ValOutrasReceitas_aictb_J
            End Get
        End Property

        ''' <summary>
        ''' Passes the column name to the JoinParameter, which adds it as a result column from the
        ''' joined table. ClearResultColumn clears that list through the same object.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The dictionary and the cached _J fields are cleared together, so cached properties do
        ''' not keep returning conditions that were removed. Being Protected, it can only be called
        ''' from a derived class.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_aictb_J = Nothing
            _NumAicv_aictb_J = Nothing
            _EmpresaTb_aictb_J = Nothing
            _NumDocTb_aictb_J = Nothing
            _DataTb_aictb_J = Nothing
            _BcoDebTb_aictb_J = Nothing
            _ContaDebTb_aictb_J = Nothing
            _ValRecFinanceira_aictb_J = Nothing
            _ValOutrasReceitas_aictb_J = Nothing
        End Sub

        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim col As String

            If FromJoinClause Is Nothing Then
                col = ColumnParameter.Name.Replace("@", "")
            Else
                col = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim c As JoinCondition
            If _joinparameter.JoinConditions.ContainsKey(col) Then
                c = _joinparameter.JoinConditions(col)
            Else
                ' A new condition made here gets Nothing as its table name, unlike those from the
                ' tear-off, which name this entity's table.
                c = New JoinCondition(col, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(c)
            End If
            Return c
        End Function

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
        Private _Num_aictb_J As JoinCondition = Nothing
        Private _NumAicv_aictb_J As JoinCondition = Nothing
        Private _EmpresaTb_aictb_J As JoinCondition = Nothing
        Private _NumDocTb_aictb_J As JoinCondition = Nothing
        Private _DataTb_aictb_J As JoinCondition = Nothing
        Private _BcoDebTb_aictb_J As JoinCondition = Nothing
        Private _ContaDebTb_aictb_J As JoinCondition = Nothing
        Private _ValRecFinanceira_aictb_J As JoinCondition = Nothing
        Private _ValOutrasReceitas_aictb_J As JoinCondition = Nothing

    End Class

    ''' <summary>
    ''' The indexer returns a new JoinClause for a known alias on every read. Cached _J fields
    ''' therefore do not carry from one read to the next, but the conditions themselves live in the
    ''' shared JoinParameter and remain. An unknown alias returns Nothing, so chaining a member on
    ''' it throws.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy

        Inherits ListJoinsParameter

        Default Public ReadOnly Property [Item](JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' State kept per entity: the Field slots used by every typed property, and the Where,
    ''' Aggregate and Joins helpers, which stay Nothing until first read.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

End Class
