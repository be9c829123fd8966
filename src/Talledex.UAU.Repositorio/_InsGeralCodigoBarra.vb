' Maps one table to an entity built on SqlClientEntity, and exposes its six columns over the
' current row as typed properties and as string properties. The table name is set in the
' constructor as QuerySource. Loads run SELECT text through the base LoadFromSql. The insert,
' update and delete commands come from the overrides here, each appending typed parameters from
' the nested Parameters class before its SQL text is set. The Info-based AddNew, Insert and Alter
' first check the required fields, and the Delete overloads also remove the matching row from the
' loaded set. Nested Where, Aggregate and join helpers register conditions with the entity's
' shared Query object, caching one per column until reset.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Imports UAUADODB

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Entity for the key pair CodIns_InsBarra and CodMarca_InsBarra. It is MustInherit, so a derived
''' class is needed before any of these members can run.
''' </summary>
Public MustInherit Class _InsGeralCodigoBarra
    Inherits SqlClientEntity

        Public Sub New() 
            ' Every SQL string built in this class, and every where registration, uses QuerySource
            ' as the table name, so it has to be set before any load or command is built.
            Me.QuerySource = "InsGeralCodigoBarra"
        End Sub

        Public Overrides Sub AddNew()
            ' Adds a blank row through the base with no checks; the overload taking an Info
            ' validates first and may overwrite an existing row instead.
            MyBase.AddNew()
        End Sub


        Public Function LoadAll() As Boolean
            ' An unfiltered read needs no parameters, so Nothing is passed as the parameter list.
            Dim paramList As ListDictionary = Nothing
        
            Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, CommandTypeEnum.adCmdText)
        End Function

        ''' <summary>
        ''' Loads the row whose two key columns match the arguments and returns the base load
        ''' result.
        ''' </summary>
        Public Overridable Function LoadByPrimaryKey(CodIns_InsBarra As String, CodMarca_InsBarra As String) As Boolean

            Dim paramList As ListDictionary = New ListDictionary()
            Dim _Where As String = ""

            ' Key parameters are added in the same order as GetPrimaryKeyFields lists the key
            ' columns, CodIns first and CodMarca second.
            paramList.Add(_InsGeralCodigoBarra.Parameters.CodIns_InsBarra, CodIns_InsBarra)
            paramList.Add(_InsGeralCodigoBarra.Parameters.CodMarca_InsBarra, CodMarca_InsBarra)

        
            ' The declaration prefix is built from the same parameter list that is later passed to
            ' LoadFromSql, so the statement text and the values stay paired.
            Dim _SQL As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
                ' _Where is still empty here, so this only adds the SELECT and the WHERE keyword;
                ' the key predicate from the base is appended when the text is passed to
                ' LoadFromSql below.
                _SQL = _SQL + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _Where
                _Where = MyBase.GetWherePrimaryKey()
                Return MyBase.LoadFromSql(_SQL + _Where, paramList, CommandTypeEnum.adCmdText)
        End Function


        ''' <summary>
        ''' Creates the COM-visible column-name object on the first call and returns that same
        ''' instance on later calls.
        ''' </summary>
        Public Function ColumnNamesCOM() As InsGeralCodigoBarraColumnNames
            If _columnNamesCOM Is Nothing Then
                _columnNamesCOM = New InsGeralCodigoBarraColumnNames
            End If
            Return _columnNamesCOM
        End Function


    ''' <summary>
    ''' The typed accessors read and write the current row through the base Get and Set helpers,
    ''' each passing its MyFields slot together with the column name to GetField.
    ''' </summary>
    Public Overridable Property CodIns_InsBarra As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodIns_InsBarra, "CodIns_InsBarra"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodIns_InsBarra, "CodIns_InsBarra"), Value)
        End Set
    End Property

    Public Overridable Property CodMarca_InsBarra As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodMarca_InsBarra, "CodMarca_InsBarra"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodMarca_InsBarra, "CodMarca_InsBarra"), Value)
        End Set
    End Property

    Public Overridable Property CodigoBarra_InsBarra As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodigoBarra_InsBarra, "CodigoBarra_InsBarra"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodigoBarra_InsBarra, "CodigoBarra_InsBarra"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Held as a Byte to match the TinyInt parameter declared for this column in Parameters.
    ''' </summary>
    Public Overridable Property Anexos_InsBarra As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_InsBarra, "Anexos_InsBarra"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_InsBarra, "Anexos_InsBarra"), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_InsBarra As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_InsBarra, "UsrAlt_InsBarra"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_InsBarra, "UsrAlt_InsBarra"), Value)
        End Set
    End Property

    ''' <summary>
    ''' ValidaDadosNotNull treats the default DateTime, midnight on 1 January of year 1, as missing,
    ''' so an Info needs a real value in this column.
    ''' </summary>
    Public Overridable Property DataAlt_InsBarra As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_InsBarra, "DataAlt_InsBarra"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_InsBarra, "DataAlt_InsBarra"), Value)
        End Set
    End Property


    ''' <summary>
    ''' The string-form accessors map SQL null to String.Empty and back. Reading a null column
    ''' yields an empty string, and assigning an empty string sets the column null instead of
    ''' storing a blank. Any other text is converted by the base As-String helper and then written
    ''' through the typed property. Example: s_CodIns_InsBarra = "" makes the column null, and a
    ''' later read returns "".
    ''' </summary>
    Public Overridable Property s_CodIns_InsBarra As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodIns_InsBarra) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_InsBarra, "CodIns_InsBarra"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodIns_InsBarra)
            Else
                ' Writing through the typed property, not the field, keeps both property families
                ' on the same GetField path.
                Me.CodIns_InsBarra = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodMarca_InsBarra As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodMarca_InsBarra) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodMarca_InsBarra, "CodMarca_InsBarra"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodMarca_InsBarra)
            Else
                Me.CodMarca_InsBarra = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodigoBarra_InsBarra As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodigoBarra_InsBarra) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoBarra_InsBarra, "CodigoBarra_InsBarra"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodigoBarra_InsBarra)
            Else
                Me.CodigoBarra_InsBarra = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The text is turned into a Byte by the base helper before the typed setter stores it.
    ''' </summary>
    Public Overridable Property s_Anexos_InsBarra As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Anexos_InsBarra) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_InsBarra, "Anexos_InsBarra"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Anexos_InsBarra)
            Else
                Me.Anexos_InsBarra = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_InsBarra As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlt_InsBarra) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_InsBarra, "UsrAlt_InsBarra"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrAlt_InsBarra)
            Else
                Me.UsrAlt_InsBarra = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text follows the same rule: an empty string clears the column to null, and any other
    ''' text goes through SetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_DataAlt_InsBarra As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAlt_InsBarra) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_InsBarra, "DataAlt_InsBarra"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataAlt_InsBarra)
            Else
                Me.DataAlt_InsBarra = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created lazily and kept, so every read of Where works with the same clause and its cached
    ''' parameters.
    ''' </summary>
    Private _whereClause As WhereClause = nothing
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created lazily and kept, like Where, so the cached aggregate parameters survive between
    ''' reads.
    ''' </summary>
    Private _aggregateClause As AggregateClause = nothing
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property


        ''' <summary>
        ''' Builds the INSERT text from the parameters CreateParameters appended. Each name loses
        ''' its @ and is bracketed as a column, and each adds one ? placeholder. With the six
        ''' parameters this gives INSERT INTO [InsGeralCodigoBarra]
        ''' ([CodIns_InsBarra],...,[DataAlt_InsBarra]) VALUES (?,?,?,?,?,?).
        ''' </summary>
        Protected Overrides Function GetInsertCommand() As Command
            Dim cmd As Command = New CommandClass()
            Dim sets As StringBuilder = New StringBuilder()
            Dim values As StringBuilder = New StringBuilder()
            cmd.CommandType = CommandTypeEnum.adCmdText
            Me.CreateParameters(cmd)

            For Each p As Parameter In cmd.Parameters
                sets.Append("[" + p.Name.Replace("@", "") + "]" + ",")
                values.Append("?,")
            Next
            
            ' ToString(0, Length - 1) drops the trailing comma left by the loop. It depends on at
            ' least one parameter being present, and CreateParameters always appends six.
            cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sets.ToString(0, sets.Length - 1), values.ToString(0, values.Length - 1))
            
            Return cmd
        End Function

        ''' <summary>
        ''' Uses the same six parameters in the same order as the insert and leaves the statement
        ''' text to the base GetSQLUpdate, which receives the parameter collection.
        ''' </summary>
        Protected Overrides Function GetUpdateCommand() As Command
            Dim cmd as Command = new CommandClass()
            cmd.CommandType = CommandTypeEnum.adCmdText
            Me.CreateParameters(cmd)
            cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
            Return cmd
        End Function

        ''' <summary>
        ''' Appends only the two key parameters, CodIns then CodMarca. The text is a parameter
        ''' declaration prefix followed by the DELETE and the base primary-key predicate.
        ''' </summary>
        Protected Overrides Function GetDeleteCommand() As Command
            Dim wherePrimaryKey As StringBuilder = new StringBuilder()
            Dim cmd As Command = new CommandClass()
            cmd.CommandType = CommandTypeEnum.adCmdText
            cmd.Parameters.Append(_InsGeralCodigoBarra.Parameters.CodIns_InsBarra)
            cmd.Parameters.Append(_InsGeralCodigoBarra.Parameters.CodMarca_InsBarra)
            cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
            cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
            Return cmd
        End Function


        ''' <summary>
        ''' This order fixes the column order of the INSERT and the parameter order of the UPDATE. A
        ''' new column has to be appended here as well as added to Parameters and to the property
        ''' list.
        ''' </summary>
        Private Sub CreateParameters(cmd As Command )
            cmd.Parameters.Append(_InsGeralCodigoBarra.Parameters.CodIns_InsBarra)
            cmd.Parameters.Append(_InsGeralCodigoBarra.Parameters.CodMarca_InsBarra)
            cmd.Parameters.Append(_InsGeralCodigoBarra.Parameters.CodigoBarra_InsBarra)
            cmd.Parameters.Append(_InsGeralCodigoBarra.Parameters.Anexos_InsBarra)
            cmd.Parameters.Append(_InsGeralCodigoBarra.Parameters.UsrAlt_InsBarra)
            cmd.Parameters.Append(_InsGeralCodigoBarra.Parameters.DataAlt_InsBarra)
        End Sub

        ''' <summary>
        ''' Names the two key columns in the same order the key parameters are appended in
        ''' LoadByPrimaryKey and GetDeleteCommand.
        ''' </summary>
        Protected Overrides Function GetPrimaryKeyFields() As String()
            Return new String() { ColumnNames.CodIns_InsBarra, ColumnNames.CodMarca_InsBarra }
        End Function


    ''' <summary>
    ''' Moves to a zero-based row by rewinding and stepping forward. For example, with RowCount 5
    ''' and Index 2, MoveNext runs twice and lands on the third row. An Index of RowCount or more
    ''' steps four times, to the last row. An Index of 0 or less stays on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim c As Integer
        ' With no rows loaded, any Index of zero or more takes this branch; the loop bound is then
        ' negative, so only Rewind runs.
        If (Index >= RowCount) Then
            Rewind()
            For c = 0 To RowCount - 2
                MoveNext()
            Next c
            Exit Sub
        End If
        If (Index <= 0) Then
            Rewind()
            Exit Sub
        End If
        Rewind()
        For c = 0 To Index - 1
            MoveNext()
        Next c
    End Sub


    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The proxy is created once and handed to the base Query through SetJoins at that moment, so
    ''' joins added through later reads of this property reach the same query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(Me._joins)
            End If

            Return _joins
        End Get
    End Property 


    ''' <summary>
    ''' Validation step shared by AddNew, Insert and Alter. It runs the required-field check, and
    ''' any exception reaches the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objInsGeralCodigoBarraInfo As InsGeralCodigoBarraInfo)

        Try

            ValidaDadosNotNull(objInsGeralCodigoBarraInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(CodIns_InsBarra as String,CodMarca_InsBarra as String)

    End Sub

    ''' <summary>
    ''' Collects the name of every missing required field, each followed by a comma, and throws one
    ''' ExceptionValoresInvalidos that lists them all, with an empty first argument.
    ''' CodigoBarra_InsBarra and Anexos_InsBarra are not checked, which matches the null handling
    ''' for them in AddNew and GetInfoData.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objInsGeralCodigoBarraInfo As InsGeralCodigoBarraInfo)
        Dim strCamposNaoPreechidos As String = ""

        Try

            ' For the string fields only Nothing counts as missing; an empty string passes.
            If objInsGeralCodigoBarraInfo.CodIns_InsBarra Is Nothing Then
                strCamposNaoPreechidos += "CodIns_InsBarra,"
            End If
            
            If objInsGeralCodigoBarraInfo.CodMarca_InsBarra Is Nothing Then
                strCamposNaoPreechidos += "CodMarca_InsBarra,"
            End If
            
            If objInsGeralCodigoBarraInfo.UsrAlt_InsBarra Is Nothing Then
                strCamposNaoPreechidos += "UsrAlt_InsBarra,"
            End If
            
            ' #12:00:00 AM# is the default DateTime value, so an Info whose date was never
            ' assigned fails here. Example: CodIns_InsBarra left Nothing and the date unset give
            ' "CodIns_InsBarra,DataAlt_InsBarra,".
            If objInsGeralCodigoBarraInfo.DataAlt_InsBarra = #12:00:00 AM#  Then
                strCamposNaoPreechidos += "DataAlt_InsBarra,"
            End If
            

            If strCamposNaoPreechidos = "" Then
                Return
            Else
                ' The field list keeps its trailing comma when passed on.
                Throw New ExceptionValoresInvalidos("",strCamposNaoPreechidos)

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Stages the Info's values in the loaded set. If rows are loaded and one already has the same
    ''' key, the cursor moves to that row and it is overwritten; otherwise a new row is added.
    ''' Example: with ten rows loaded and a matching key among them, no row is added and RowCount
    ''' stays ten.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objInsGeralCodigoBarraInfo As InsGeralCodigoBarraInfo)

        Try
            ValidaDados(objInsGeralCodigoBarraInfo)
            ' FindByPrimaryKey is tried only on a non-empty set; EOF after the search means no
            ' loaded row has that key.
            If Not Me.RowCount = 0 Then
                MyBase.FindByPrimaryKey(objInsGeralCodigoBarraInfo)
                If Me.DefaultView.EOF Then MyBase.AddNew()
            Else 
                MyBase.AddNew()
            End If
            Me.CodIns_InsBarra = objInsGeralCodigoBarraInfo.CodIns_InsBarra
            Me.CodMarca_InsBarra = objInsGeralCodigoBarraInfo.CodMarca_InsBarra
            ' The two optional columns copy a null in the Info over as null, instead of taking the
            ' Info's default value.
            If objInsGeralCodigoBarraInfo.IsColumnNull(objInsGeralCodigoBarraInfo.ColumnNames().CodigoBarra_InsBarra) Then 
                MyBase.SetColumnNull(objInsGeralCodigoBarraInfo.ColumnNames().CodigoBarra_InsBarra)
            Else 
                Me.CodigoBarra_InsBarra = objInsGeralCodigoBarraInfo.CodigoBarra_InsBarra
            End If
            If objInsGeralCodigoBarraInfo.IsColumnNull(objInsGeralCodigoBarraInfo.ColumnNames().Anexos_InsBarra) Then 
                MyBase.SetColumnNull(objInsGeralCodigoBarraInfo.ColumnNames().Anexos_InsBarra)
            Else 
                Me.Anexos_InsBarra = objInsGeralCodigoBarraInfo.Anexos_InsBarra
            End If
            ' The required fields are copied without a null check because ValidaDados has already
            ' rejected an Info that lacks them.
            Me.UsrAlt_InsBarra = objInsGeralCodigoBarraInfo.UsrAlt_InsBarra
            Me.DataAlt_InsBarra = objInsGeralCodigoBarraInfo.DataAlt_InsBarra
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates before the base Insert runs, so an Info missing a required field never reaches it.
    ''' </summary>
    Public Sub Insert(ByVal objInsGeralCodigoBarraInfo As InsGeralCodigoBarraInfo)

        Try
            ValidaDados(objInsGeralCodigoBarraInfo)
            MyBase.Insert(objInsGeralCodigoBarraInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates before the base Alter runs, with the same required-field rule as Insert.
    ''' </summary>
    Public Sub Alter(ByVal objInsGeralCodigoBarraInfo As InsGeralCodigoBarraInfo)

        Try
            ValidaDados(objInsGeralCodigoBarraInfo)
            MyBase.Alter(objInsGeralCodigoBarraInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info holding only the two key values and passes it to the Info overload, so both
    ''' Delete paths share the same removal steps.
    ''' </summary>
    Public Sub Delete(ByVal CodIns_InsBarra As String, ByVal CodMarca_InsBarra As String)

        Try

            ValidaDELETE(CodIns_InsBarra, CodMarca_InsBarra)

            Dim Info As New InsGeralCodigoBarraInfo
            Info.CodIns_InsBarra = CodIns_InsBarra
            Info.CodMarca_InsBarra = CodMarca_InsBarra
            Delete(Info)
        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Deletes through the base class, then removes the row with the same key from the rows held in
    ''' memory, so the loaded set matches. The position and filter are saved before the key search
    ''' moves the cursor and restored afterwards, so the caller's current row and filter are kept.
    ''' </summary>
    Public Sub Delete(ByVal objInsGeralCodigoBarraInfo As InsGeralCodigoBarraInfo)
        Dim objInsGeralCodigoBarra As New InsGeralCodigoBarra
        Try
        
            ValidaDELETE(objInsGeralCodigoBarraInfo.CodIns_InsBarra, objInsGeralCodigoBarraInfo.CodMarca_InsBarra)

            MyBase.Delete(objInsGeralCodigoBarraInfo)

            If Not Me.RowCount = 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                ' A fresh Info with only the key values is used for the search, so the lookup
                ' depends on the key alone.
                Dim Info As New InsGeralCodigoBarraInfo
                Info.CodIns_InsBarra = objInsGeralCodigoBarraInfo.CodIns_InsBarra
                Info.CodMarca_InsBarra = objInsGeralCodigoBarraInfo.CodMarca_InsBarra
                MyBase.FindByPrimaryKey(Info)
                ' EOF after the search means the row was not among those loaded, and nothing is
                ' removed.
                If Not Me.DefaultView.EOF Then
                    ' Both calls use adAffectCurrent, so only the row found by the key search is
                    ' deleted and accepted; other pending changes in the set are left alone.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As InsGeralCodigoBarraInfo
        Dim Info As New InsGeralCodigoBarraInfo

        ' A blank Info is returned when EOF or BOF is true, that is, when there is no
        ' current row. Otherwise the current row is copied.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            Info.CodIns_InsBarra = Me.CodIns_InsBarra
            Info.CodMarca_InsBarra = Me.CodMarca_InsBarra
            ' The optional columns are copied only when not null; otherwise the Info keeps its own
            ' default for them.
            If Not MyBase.IsColumnNull("CodigoBarra_InsBarra") Then Info.CodigoBarra_InsBarra = Me.CodigoBarra_InsBarra
            If Not MyBase.IsColumnNull("Anexos_InsBarra") Then Info.Anexos_InsBarra = Me.Anexos_InsBarra
            Info.UsrAlt_InsBarra = Me.UsrAlt_InsBarra
            Info.DataAlt_InsBarra = Me.DataAlt_InsBarra
        End If
        Return Info
    End Function


    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read with the column's name, SQL type and
    ''' size, so each Append gets the result of a separate call. The VarChar sizes are 10, 30, 100
    ''' and 8 for CodIns, CodMarca, CodigoBarra and UsrAlt; the TinyInt and DateTime parameters pass
    ''' 0.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters
        Public Shared ReadOnly Property CodIns_InsBarra As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodIns_InsBarra", SqlDbType.VarChar, 10)
            End Get
        End Property
        Public Shared ReadOnly Property CodMarca_InsBarra As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodMarca_InsBarra", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property CodigoBarra_InsBarra As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoBarra_InsBarra", SqlDbType.VarChar, 100)
            End Get
        End Property
        Public Shared ReadOnly Property Anexos_InsBarra As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_InsBarra", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrAlt_InsBarra As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_InsBarra", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataAlt_InsBarra As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_InsBarra", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class


    ''' <summary>
    ''' Returns the same column-name strings as ColumnNames, but as instance properties on a COM
    ''' class; ColumnNamesCOM hands out one shared instance.
    ''' </summary>
    <ComClass()>
    Public class InsGeralCodigoBarraColumnNames

        Public ReadOnly Property CodIns_InsBarra As String
            Get
                Return "CodIns_InsBarra"
            End Get
        End Property
        Public ReadOnly Property CodMarca_InsBarra As String
            Get
                Return "CodMarca_InsBarra"
            End Get
        End Property
        Public ReadOnly Property CodigoBarra_InsBarra As String
            Get
                Return "CodigoBarra_InsBarra"
            End Get
        End Property
        Public ReadOnly Property Anexos_InsBarra As String
            Get
                Return "Anexos_InsBarra"
            End Get
        End Property
        Public ReadOnly Property UsrAlt_InsBarra As String
            Get
                Return "UsrAlt_InsBarra"
            End Get
        End Property
        Public ReadOnly Property DataAlt_InsBarra As String
            Get
                Return "DataAlt_InsBarra"
            End Get
        End Property

    End class

    ''' <summary>
    ''' Used for null checks, null assignment and GetPrimaryKeyFields. Each value equals the
    ''' matching parameter name in Parameters without its @.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        Public Const CodIns_InsBarra As String = "CodIns_InsBarra"
        Public Const CodMarca_InsBarra As String = "CodMarca_InsBarra"
        Public Const CodigoBarra_InsBarra As String = "CodigoBarra_InsBarra"
        Public Const Anexos_InsBarra As String = "Anexos_InsBarra"
        Public Const UsrAlt_InsBarra As String = "UsrAlt_InsBarra"
        Public Const DataAlt_InsBarra As String = "DataAlt_InsBarra"
    End Class


    ''' <summary>
    ''' Backing field for ColumnNamesCOM; Nothing until the first call.
    ''' </summary>
    Private _columnNamesCOM As InsGeralCodigoBarraColumnNames

    ''' <summary>
    ''' Holds one Field slot per column. The typed properties pass each slot, with its column name,
    ''' to the base GetField.
    ''' </summary>
    Private class MyFields

            Public Property CodIns_InsBarra As UAUADODB.Field
            Public Property CodMarca_InsBarra As UAUADODB.Field
            Public Property CodigoBarra_InsBarra As UAUADODB.Field
            Public Property Anexos_InsBarra As UAUADODB.Field
            Public Property UsrAlt_InsBarra As UAUADODB.Field
            Public Property DataAlt_InsBarra As UAUADODB.Field
    End Class

    ''' <summary>
    ''' An instance field, so each entity has its own set of slots.
    ''' </summary>
    private fields As New MyFields()

    ''' <summary>
    ''' Per-column filter builder over the owning entity's Query. Each column property asks TearOff
    ''' once and caches the result, so later reads return the same registered condition. Reading a
    ''' TearOff property directly registers a new condition every time, which allows more than one
    ''' condition on a column.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property CodIns_InsBarra() As WhereParameter
                Get
                    If _CodIns_InsBarra_W Is Nothing Then
                        _CodIns_InsBarra_W = TearOff.CodIns_InsBarra
                    End If
                    Return _CodIns_InsBarra_W
                End Get
        End Property

        Public ReadOnly Property CodMarca_InsBarra() As WhereParameter
                Get
                    If _CodMarca_InsBarra_W Is Nothing Then
                        _CodMarca_InsBarra_W = TearOff.CodMarca_InsBarra
                    End If
                    Return _CodMarca_InsBarra_W
                End Get
        End Property

        Public ReadOnly Property CodigoBarra_InsBarra() As WhereParameter
                Get
                    If _CodigoBarra_InsBarra_W Is Nothing Then
                        _CodigoBarra_InsBarra_W = TearOff.CodigoBarra_InsBarra
                    End If
                    Return _CodigoBarra_InsBarra_W
                End Get
        End Property

        Public ReadOnly Property Anexos_InsBarra() As WhereParameter
                Get
                    If _Anexos_InsBarra_W Is Nothing Then
                        _Anexos_InsBarra_W = TearOff.Anexos_InsBarra
                    End If
                    Return _Anexos_InsBarra_W
                End Get
        End Property

        Public ReadOnly Property UsrAlt_InsBarra() As WhereParameter
                Get
                    If _UsrAlt_InsBarra_W Is Nothing Then
                        _UsrAlt_InsBarra_W = TearOff.UsrAlt_InsBarra
                    End If
                    Return _UsrAlt_InsBarra_W
                End Get
        End Property

        Public ReadOnly Property DataAlt_InsBarra() As WhereParameter
                Get
                    If _DataAlt_InsBarra_W Is Nothing Then
                        _DataAlt_InsBarra_W = TearOff.DataAlt_InsBarra
                    End If
                    Return _DataAlt_InsBarra_W
                End Get
        End Property
        Private _CodIns_InsBarra_W As WhereParameter = Nothing
        Private _CodMarca_InsBarra_W As WhereParameter = Nothing
        Private _CodigoBarra_InsBarra_W As WhereParameter = Nothing
        Private _Anexos_InsBarra_W As WhereParameter = Nothing
        Private _UsrAlt_InsBarra_W As WhereParameter = Nothing
        Private _DataAlt_InsBarra_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and flushes the query's where list together. Clearing only
        ''' the caches would leave the old conditions in the query, and flushing only the query
        ''' would leave the properties returning parameters that are no longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

        _CodIns_InsBarra_W = Nothing
        _CodMarca_InsBarra_W = Nothing
        _CodigoBarra_InsBarra_W = Nothing
        _Anexos_InsBarra_W = Nothing
        _UsrAlt_InsBarra_W = Nothing
        _DataAlt_InsBarra_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

    ''' <summary>
    ''' The owning entity. The nested TearOffWhereParameter reads it through its clause to reach
    ''' Query and QuerySource.
    ''' </summary>
    Private _entity As BusinessEntity

    ''' <summary>
    ''' Created on the first TearOff access and reused afterwards.
    ''' </summary>
    Private _tearOff As TearOffWhereParameter

    <ComVisible(False)>
    Public class TearOffWhereParameter

        Public Sub New(ByVal clause As WhereClause)
            Me._clause = clause
        End Sub


        ''' <summary>
        ''' Builds an Equal condition on this column, using a parameter from Parameters, and
        ''' registers it under QuerySource before returning it, so each read adds one more
        ''' condition.
        ''' </summary>
        Public ReadOnly Property CodIns_InsBarra() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("CodIns_InsBarra",_InsGeralCodigoBarra.Parameters.CodIns_InsBarra, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodMarca_InsBarra() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("CodMarca_InsBarra",_InsGeralCodigoBarra.Parameters.CodMarca_InsBarra, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodigoBarra_InsBarra() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("CodigoBarra_InsBarra",_InsGeralCodigoBarra.Parameters.CodigoBarra_InsBarra, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Anexos_InsBarra() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("Anexos_InsBarra",_InsGeralCodigoBarra.Parameters.Anexos_InsBarra, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrAlt_InsBarra() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("UsrAlt_InsBarra",_InsGeralCodigoBarra.Parameters.UsrAlt_InsBarra, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataAlt_InsBarra() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("DataAlt_InsBarra",_InsGeralCodigoBarra.Parameters.DataAlt_InsBarra, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Private _clause as WhereClause
    End Class
    End Class

    ''' <summary>
    ''' Follows the WhereClause pattern for aggregates. Each column property caches one
    ''' AggregateParameter, created through TearOff, which registers it with the entity's Query.
    ''' </summary>
    <ComVisible(False)>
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

        Public ReadOnly Property CodIns_InsBarra() As AggregateParameter
                Get
                    If _CodIns_InsBarra_W Is Nothing Then
                        _CodIns_InsBarra_W = TearOff.CodIns_InsBarra
                    End If
                    Return _CodIns_InsBarra_W
                End Get
        End Property

        Public ReadOnly Property CodMarca_InsBarra() As AggregateParameter
                Get
                    If _CodMarca_InsBarra_W Is Nothing Then
                        _CodMarca_InsBarra_W = TearOff.CodMarca_InsBarra
                    End If
                    Return _CodMarca_InsBarra_W
                End Get
        End Property

        Public ReadOnly Property CodigoBarra_InsBarra() As AggregateParameter
                Get
                    If _CodigoBarra_InsBarra_W Is Nothing Then
                        _CodigoBarra_InsBarra_W = TearOff.CodigoBarra_InsBarra
                    End If
                    Return _CodigoBarra_InsBarra_W
                End Get
        End Property

        Public ReadOnly Property Anexos_InsBarra() As AggregateParameter
                Get
                    If _Anexos_InsBarra_W Is Nothing Then
                        _Anexos_InsBarra_W = TearOff.Anexos_InsBarra
                    End If
                    Return _Anexos_InsBarra_W
                End Get
        End Property

        Public ReadOnly Property UsrAlt_InsBarra() As AggregateParameter
                Get
                    If _UsrAlt_InsBarra_W Is Nothing Then
                        _UsrAlt_InsBarra_W = TearOff.UsrAlt_InsBarra
                    End If
                    Return _UsrAlt_InsBarra_W
                End Get
        End Property

        Public ReadOnly Property DataAlt_InsBarra() As AggregateParameter
                Get
                    If _DataAlt_InsBarra_W Is Nothing Then
                        _DataAlt_InsBarra_W = TearOff.DataAlt_InsBarra
                    End If
                    Return _DataAlt_InsBarra_W
                End Get
        End Property
        Private _CodIns_InsBarra_W As AggregateParameter = Nothing
        Private _CodMarca_InsBarra_W As AggregateParameter = Nothing
        Private _CodigoBarra_InsBarra_W As AggregateParameter = Nothing
        Private _Anexos_InsBarra_W As AggregateParameter = Nothing
        Private _UsrAlt_InsBarra_W As AggregateParameter = Nothing
        Private _DataAlt_InsBarra_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Resets the caches and the query's aggregate list together, so the properties and the
        ''' query do not fall out of step.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _CodIns_InsBarra_W = Nothing
        _CodMarca_InsBarra_W = Nothing
        _CodigoBarra_InsBarra_W = Nothing
        _Anexos_InsBarra_W = Nothing
        _UsrAlt_InsBarra_W = Nothing
        _DataAlt_InsBarra_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

    Private _entity As BusinessEntity

    Private _tearOff As TearOffAggregateParameter

    <ComVisible(False)>
    Public class TearOffAggregateParameter

        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub


        ''' <summary>
        ''' Unlike the where tear-off, registration passes only the parameter, with no table name.
        ''' </summary>
        Public ReadOnly Property CodIns_InsBarra() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("CodIns_InsBarra",_InsGeralCodigoBarra.Parameters.CodIns_InsBarra)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodMarca_InsBarra() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("CodMarca_InsBarra",_InsGeralCodigoBarra.Parameters.CodMarca_InsBarra)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodigoBarra_InsBarra() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("CodigoBarra_InsBarra",_InsGeralCodigoBarra.Parameters.CodigoBarra_InsBarra)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Anexos_InsBarra() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("Anexos_InsBarra",_InsGeralCodigoBarra.Parameters.Anexos_InsBarra)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrAlt_InsBarra() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("UsrAlt_InsBarra",_InsGeralCodigoBarra.Parameters.UsrAlt_InsBarra)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataAlt_InsBarra() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter("DataAlt_InsBarra",_InsGeralCodigoBarra.Parameters.DataAlt_InsBarra)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Private _clause as AggregateClause
    End Class
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list and builds the conditions that link this table
    ''' to a joined one. Result columns and conditions are stored on the wrapped parameter; the _J
    ''' fields only cache this wrapper's lookups.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the result, acting on the wrapped join parameter
        ''' and not on this entity.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
             Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
             Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Clears the stored conditions and the cached ones together; if the caches stayed, the
        ''' column properties would keep returning conditions no longer in the list.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._CodIns_InsBarra_J = Nothing
            Me._CodMarca_InsBarra_J = Nothing
            Me._CodigoBarra_InsBarra_J = Nothing
            Me._Anexos_InsBarra_J = Nothing
            Me._UsrAlt_InsBarra_J = Nothing
            Me._DataAlt_InsBarra_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As _InsGeralCodigoBarra.JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim join As JoinCondition
            Dim ColumnName As String
            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@","")
            Else
                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                join = Me._joinparameter.JoinConditions(ColumnName)
            Else
                join = New JoinCondition(ColumnName , ColumnParameter , "" , Operand, false , nothing , nothing)
                Me._joinparameter.AddJoinCondition(join)
            End If

            Return join

        End Function

        ''' <summary>
        ''' Cached per wrapper. JoinsProxy builds a new wrapper on each lookup, so this cache lasts
        ''' only while the caller keeps the wrapper, but TearOff still returns the condition already
        ''' stored.
        ''' </summary>
        Public ReadOnly Property CodIns_InsBarra() As JoinCondition
            Get
                If _CodIns_InsBarra_J Is Nothing Then
                    _CodIns_InsBarra_J = TearOff.CodIns_InsBarra
                End If
                Return _CodIns_InsBarra_J
            End Get
        End Property
        Public ReadOnly Property CodMarca_InsBarra() As JoinCondition
            Get
                If _CodMarca_InsBarra_J Is Nothing Then
                    _CodMarca_InsBarra_J = TearOff.CodMarca_InsBarra
                End If
                Return _CodMarca_InsBarra_J
            End Get
        End Property
        Public ReadOnly Property CodigoBarra_InsBarra() As JoinCondition
            Get
                If _CodigoBarra_InsBarra_J Is Nothing Then
                    _CodigoBarra_InsBarra_J = TearOff.CodigoBarra_InsBarra
                End If
                Return _CodigoBarra_InsBarra_J
            End Get
        End Property
        Public ReadOnly Property Anexos_InsBarra() As JoinCondition
            Get
                If _Anexos_InsBarra_J Is Nothing Then
                    _Anexos_InsBarra_J = TearOff.Anexos_InsBarra
                End If
                Return _Anexos_InsBarra_J
            End Get
        End Property
        Public ReadOnly Property UsrAlt_InsBarra() As JoinCondition
            Get
                If _UsrAlt_InsBarra_J Is Nothing Then
                    _UsrAlt_InsBarra_J = TearOff.UsrAlt_InsBarra
                End If
                Return _UsrAlt_InsBarra_J
            End Get
        End Property
        Public ReadOnly Property DataAlt_InsBarra() As JoinCondition
            Get
                If _DataAlt_InsBarra_J Is Nothing Then
                    _DataAlt_InsBarra_J = TearOff.DataAlt_InsBarra
                End If
                Return _DataAlt_InsBarra_J
            End Get
        End Property
        Private _CodIns_InsBarra_J As JoinCondition = Nothing
        Private _CodMarca_InsBarra_J As JoinCondition = Nothing
        Private _CodigoBarra_InsBarra_J As JoinCondition = Nothing
        Private _Anexos_InsBarra_J As JoinCondition = Nothing
        Private _UsrAlt_InsBarra_J As JoinCondition = Nothing
        Private _DataAlt_InsBarra_J As JoinCondition = Nothing


    ''' <summary>
    ''' The wrapped join entry, shared by this clause and its TearOff.
    ''' </summary>
    Private _joinparameter As JoinParameter

    Private _tearOff As TearOffJoinParameter

    ''' <summary>
    ''' Finds the condition stored under the bare column name, or adds a new Equal condition for
    ''' this table, so reading the same property twice never adds a duplicate.
    ''' </summary>
    <ComVisible(False)>
    Public class TearOffJoinParameter

        Public Sub New(ByVal clause As JoinParameter)
            Me._clause = clause
        End Sub


        Public ReadOnly Property CodIns_InsBarra() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("CodIns_InsBarra") Then
                    where = Me._clause.JoinConditions("CodIns_InsBarra")
                Else
                    ' The last argument names this entity's table, the same value the constructor
                    ' assigns to QuerySource.
                    where = New JoinCondition("CodIns_InsBarra", _InsGeralCodigoBarra.Parameters.CodIns_InsBarra , "" , Talledex.UAU.DAL.WhereParameter.Operand.Equal , false , nothing , "InsGeralCodigoBarra")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property CodMarca_InsBarra() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("CodMarca_InsBarra") Then
                    where = Me._clause.JoinConditions("CodMarca_InsBarra")
                Else
                    where = New JoinCondition("CodMarca_InsBarra", _InsGeralCodigoBarra.Parameters.CodMarca_InsBarra , "" , Talledex.UAU.DAL.WhereParameter.Operand.Equal , false , nothing , "InsGeralCodigoBarra")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property CodigoBarra_InsBarra() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("CodigoBarra_InsBarra") Then
                    where = Me._clause.JoinConditions("CodigoBarra_InsBarra")
                Else
                    where = New JoinCondition("CodigoBarra_InsBarra", _InsGeralCodigoBarra.Parameters.CodigoBarra_InsBarra , "" , Talledex.UAU.DAL.WhereParameter.Operand.Equal , false , nothing , "InsGeralCodigoBarra")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property Anexos_InsBarra() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("Anexos_InsBarra") Then
                    where = Me._clause.JoinConditions("Anexos_InsBarra")
                Else
                    where = New JoinCondition("Anexos_InsBarra", _InsGeralCodigoBarra.Parameters.Anexos_InsBarra , "" , Talledex.UAU.DAL.WhereParameter.Operand.Equal , false , nothing , "InsGeralCodigoBarra")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrAlt_InsBarra() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("UsrAlt_InsBarra") Then
                    where = Me._clause.JoinConditions("UsrAlt_InsBarra")
                Else
                    where = New JoinCondition("UsrAlt_InsBarra", _InsGeralCodigoBarra.Parameters.UsrAlt_InsBarra , "" , Talledex.UAU.DAL.WhereParameter.Operand.Equal , false , nothing , "InsGeralCodigoBarra")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property DataAlt_InsBarra() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("DataAlt_InsBarra") Then
                    where = Me._clause.JoinConditions("DataAlt_InsBarra")
                Else
                    where = New JoinCondition("DataAlt_InsBarra", _InsGeralCodigoBarra.Parameters.DataAlt_InsBarra , "" , Talledex.UAU.DAL.WhereParameter.Operand.Equal , false , nothing , "InsGeralCodigoBarra")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Private _clause as JoinParameter
    End Class

    End Class

    ''' <summary>
    ''' Indexes join entries by alias. Each read builds a new JoinClause around the stored entry,
    ''' and returns Nothing when the alias is unknown, so callers have to check the result before
    ''' using it.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy : Inherits ListJoinsParameter

            Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
                Get
                    If MyBase.Contains(JoinedAlias) Then
                           Return New JoinClause(MyBase.Item(JoinedAlias))
                    End If

                    Return Nothing
                End Get
            End Property
    End Class

End Class
