' Maps the CFOP table onto a row-set entity built on SqlClientEntity. It loads rows with
' parameterised SQL text and exposes each column of the current row as a typed property and as a
' string property. It builds insert, update and delete commands from one shared list of
' parameters, kept in one fixed order. CFOPInfo objects carry values in and out: AddNew, Insert
' and Alter validate an info object and then copy it in, and GetInfoData copies the current row
' back out. The nested Where, Aggregate and Join clause classes create their condition objects on
' first use and register them on the base Query object. A later load then picks them up, until the
' matching reset or clear method removes them.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' The class is MustInherit, so this code runs through a derived type. Every SQL string here uses
''' QuerySource, which the constructor sets.
''' </summary>
Public MustInherit Class _CFOP
    Inherits SqlClientEntity

    Public Sub New()
        ' This runs before any load or command is built. LoadAll, LoadByPrimaryKey, the three
        ' command builders and the where tear-offs all read QuerySource, so changing it points
        ' every one of them at another table.
        Me.QuerySource = "CFOP"
    End Sub

    ''' <summary>
    ''' This overload only delegates to the base class. The overload that takes a CFOPInfo below
    ''' also fills the new row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean

        ' Passing Nothing means no parameters go to LoadFromSql, so no declaration block is placed
        ' before the SELECT.
        Dim parametros As ListDictionary = Nothing


        ' The query has no WHERE clause, so every row of the table is loaded with all of its
        ' columns.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' The single key value goes into a ListDictionary under the key column's parameter.
    ''' CriaDeclaracaoParametros turns that list into text placed before the SELECT, and the WHERE
    ''' condition comes from the base class's GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodFiscal_cfop As String) As Boolean

        Dim parametros As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""
        parametros.Add(_CFOP.Parameters.CodFiscal_cfop, CodFiscal_cfop)


        Dim sqlparam As String
        sqlparam = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

        Dim sqlLoad As String
        ' wherePrimaryKey is still empty at this point, so sqlLoad ends in "WHERE ". The key
        ' condition is fetched next and added only in the LoadFromSql call, so the two steps must
        ' stay in this order.
        sqlLoad = sqlparam & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        ' The same parametros dictionary that produced the declaration text goes to LoadFromSql
        ' with the finished SQL.
        Return MyBase.LoadFromSql(sqlLoad + wherePrimaryKey, parametros, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' The first call creates the CFOPColumnNames wrapper and stores it in hm. Later calls return
    ''' that same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As CFOPColumnNames
        If hm Is Nothing Then
            hm = New CFOPColumnNames()
        End If
        Return hm
    End Function

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its slot to GetField together
    ''' with the column name.
    ''' </summary>
    Private Class MyFields
        Public Property CodFiscal_cfop() As Field
        Public Property Natureza_cfop() As Field
        Public Property Tipo_cfop() As Field
        Public Property Dest_cfop() As Field
        Public Property AtInat_cfop() As Field
        Public Property Grupo_cfop() As Field
    End Class

    ''' <summary>
    ''' There is one MyFields per entity instance, so all typed and string properties of that
    ''' instance share the same slots.
    ''' </summary>
    Dim fields As New MyFields()

    ''' <summary>
    ''' Reads and writes this column on the current row through the base class. The .NET type
    ''' matches the parameter type below: VarChar columns map to String, SmallInt to Short and
    ''' TinyInt to Byte.
    ''' </summary>
    Public Overridable Property CodFiscal_cfop() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodFiscal_cfop, "CodFiscal_cfop"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.CodFiscal_cfop, "CodFiscal_cfop"), value)
        End Set
    End Property

    Public Overridable Property Natureza_cfop() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Natureza_cfop, "Natureza_cfop"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.Natureza_cfop, "Natureza_cfop"), value)
        End Set
    End Property

    ''' <summary>
    ''' Tipo_cfop and Dest_cfop use the Short accessors, which match their SmallInt parameters.
    ''' </summary>
    Public Overridable Property Tipo_cfop() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Tipo_cfop, "Tipo_cfop"))
        End Get
        Set(value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Tipo_cfop, "Tipo_cfop"), value)
        End Set
    End Property

    Public Overridable Property Dest_cfop() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Dest_cfop, "Dest_cfop"))
        End Get
        Set(value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Dest_cfop, "Dest_cfop"), value)
        End Set
    End Property

    ''' <summary>
    ''' AtInat_cfop and Grupo_cfop use the Byte accessors, which match their TinyInt parameters.
    ''' </summary>
    Public Overridable Property AtInat_cfop() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AtInat_cfop, "AtInat_cfop"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AtInat_cfop, "AtInat_cfop"), value)
        End Set
    End Property

    Public Overridable Property Grupo_cfop() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Grupo_cfop, "Grupo_cfop"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Grupo_cfop, "Grupo_cfop"), value)
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties give a string view of a column in which an empty string stands for a null
    ''' column, in both directions. A null column reads as "" rather than through the typed getter.
    ''' </summary>
    Public Overridable Property s_CodFiscal_cfop() As String
        Get
            If MyBase.IsColumnNull("CodFiscal_cfop") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.CodFiscal_cfop, "CodFiscal_cfop"))
        End Get
        Set(value As String)
            ' VB string comparison treats Nothing as equal to String.Empty. Assigning either "" or
            ' Nothing therefore nulls the column instead of storing an empty value.
            If String.Empty = value Then
                MyBase.SetColumnNull("CodFiscal_cfop")
            Else
                ' Non-empty text passes through SetStringAsString and is then stored through the
                ' typed setter, so it is written the same way a direct assignment would be.
                Me.CodFiscal_cfop = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Natureza_cfop() As String
        Get
            If MyBase.IsColumnNull("Natureza_cfop") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Natureza_cfop, "Natureza_cfop"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Natureza_cfop")
            Else
                Me.Natureza_cfop = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_cfop() As String
        Get
            ' A null Tipo_cfop reads as "" here. The typed getter is not called for a null column.
            If MyBase.IsColumnNull("Tipo_cfop") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.Tipo_cfop, "Tipo_cfop"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Tipo_cfop")
            Else
                ' The text is converted by SetShortAsString before the Short setter stores it. For
                ' example, "5" becomes the Short 5, while "" never reaches this line because the
                ' branch above catches it.
                Me.Tipo_cfop = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Dest_cfop() As String
        Get
            If MyBase.IsColumnNull("Dest_cfop") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.Dest_cfop, "Dest_cfop"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Dest_cfop")
            Else
                Me.Dest_cfop = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_AtInat_cfop() As String
        Get
            If MyBase.IsColumnNull("AtInat_cfop") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_cfop, "AtInat_cfop"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("AtInat_cfop")
            Else
                ' This is the Byte counterpart: non-empty text goes through SetByteAsString and
                ' then into the Byte setter.
                Me.AtInat_cfop = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Grupo_cfop() As String
        Get
            If MyBase.IsColumnNull("Grupo_cfop") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Grupo_cfop, "Grupo_cfop"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Grupo_cfop")
            Else
                Me.Grupo_cfop = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created on first read of Where and then kept. Every condition it adds goes to this entity's
    ''' Query.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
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
    ''' Created on first read of Aggregate, bound to this entity in the same way as the where
    ''' clause.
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
    ''' The column list and the value list are built from the parameters that CreateParameters
    ''' appended, one entry per parameter. Parameter names minus "@" become bracketed column names,
    ''' and each value is a positional "?" marker.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New Command()
        Dim strColumns As New System.Text.StringBuilder
        Dim strValues As New System.Text.StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' With the six parameters this yields
        ' "[CodFiscal_cfop],[Natureza_cfop],[Tipo_cfop],[Dest_cfop],[AtInat_cfop],[Grupo_cfop],"
        ' and "?,?,?,?,?,?,".
        For Each parametro As Parameter In cmd.Parameters
            strColumns.Append("[")
            strColumns.Append(parametro.Name.Replace("@", ""))
            strColumns.Append("],")
            strValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. CreateParameters always
        ' appends six parameters, so neither builder is empty here. The "?" markers bind by
        ' position, so the parameter order must match the column order.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strColumns.ToString(0, strColumns.Length - 1), strValues.ToString(0, strValues.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same six parameters as the insert command. The SQL text itself comes from the base
    ''' class's GetSQLUpdate, built from that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New Command()

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the key parameter is appended, because a delete needs nothing else to find the row.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim wherePrimaryKey As New System.Text.StringBuilder()

        Dim cmd As Command = New Command()

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_CFOP.Parameters.CodFiscal_cfop)

        ' The declaration text is assigned first and the DELETE statement is appended after it, so
        ' the declarations come before the statement that uses them.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText = cmd.CommandText & "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey

        Return cmd

    End Function

    ''' <summary>
    ''' The append order here sets both the INSERT column order and the positional binding of its
    ''' "?" markers. Reordering these lines reorders both together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(_CFOP.Parameters.CodFiscal_cfop)
        cmd.Parameters.Append(_CFOP.Parameters.Natureza_cfop)
        cmd.Parameters.Append(_CFOP.Parameters.Tipo_cfop)
        cmd.Parameters.Append(_CFOP.Parameters.Dest_cfop)
        cmd.Parameters.Append(_CFOP.Parameters.AtInat_cfop)
        cmd.Parameters.Append(_CFOP.Parameters.Grupo_cfop)

    End Sub

    ''' <summary>
    ''' Declares one key column for the base class. LoadByPrimaryKey and GetDeleteCommand take their
    ''' WHERE text from the base class's GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"CodFiscal_cfop"}

    End Function

    ''' <summary>
    ''' Backing field for ColumnNamesCOM. It stays Nothing until that method is first called.
    ''' </summary>
    Dim hm As CFOPColumnNames

    ''' <summary>
    ''' Index is zero-based and clamped. Index 3 moves three times from the first row, landing
    ''' on the fourth row. Index 0 or less stays on the first row. Index RowCount or more moves
    ''' RowCount - 1 times, which leaves the cursor on the last row. With no rows, any index
    ''' takes the first branch and makes no moves.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' With RowCount 5 and Index 9, i runs 0 to 3, so four moves go from row one to row
            ' five. With RowCount 1 the range 0 to -1 is empty.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            ' With Index 2, i runs 0 to 1, so two moves land on the third row.
            For i = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The proxy is created and handed to Query.SetJoins only on first access. Later reads return
    ''' the same proxy without registering it again.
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

    ''' <summary>
    ''' Currently the only validation is the not-null check. A bare Throw rethrows the original
    ''' exception with its stack trace intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCFOPInfo As CFOPInfo)
        Try
            Me.ValidaDadosNotNull(objCFOPInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodFiscal_cfop As String)
    End Sub

    ''' <summary>
    ''' Builds a comma-terminated list of columns that are required but missing, and throws once if
    ''' the list is not empty. Only the key is checked. For example, an info object whose
    ''' CodFiscal_cfop is Nothing gives sValor "CodFiscal_cfop," as the exception's second argument.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCFOPInfo As CFOPInfo)
        Dim sValor As String = ""

        Try

            'Validar Nulos
            If objCFOPInfo.CodFiscal_cfop Is Nothing Then sValor += "CodFiscal_cfop,"

            If Not sValor = "" Then
                Throw New ExceptionValoresInvalidos("", sValor)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the info object, then chooses the row to write. When rows are loaded, it looks for
    ''' the key and adds a row only if no row matches, so an existing row is overwritten in place.
    ''' When no rows are loaded, it always adds a new row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCFOPInfo As CFOPInfo)

        Try
            Me.ValidaDados(objCFOPInfo)

            ' RowCount is an Integer used as a Boolean, so any non-zero count takes this branch.
            If Me.RowCount Then

                MyBase.FindByPrimaryKey(objCFOPInfo)

                ' EOF right after FindByPrimaryKey means no loaded row has this key, so a new row
                ' is added. Otherwise the row that was found stays current and receives the values
                ' below.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()
            End If

            ' The key is copied without a null check because ValidaDados has already rejected a
            ' missing key.
            Me.CodFiscal_cfop = objCFOPInfo.CodFiscal_cfop

            ' The info object's own ColumnNames name the column to null on this entity, so both
            ' must use the same column names. A null in the info object becomes a null column
            ' rather than a default value.
            If objCFOPInfo.IsColumnNull(objCFOPInfo.ColumnNames.Natureza_cfop) Then
                MyBase.SetColumnNull(objCFOPInfo.ColumnNames.Natureza_cfop)
            Else
                Me.Natureza_cfop = objCFOPInfo.Natureza_cfop
            End If

            If objCFOPInfo.IsColumnNull(objCFOPInfo.ColumnNames.Tipo_cfop) Then
                MyBase.SetColumnNull(objCFOPInfo.ColumnNames.Tipo_cfop)
            Else
                Me.Tipo_cfop = objCFOPInfo.Tipo_cfop
            End If

            If objCFOPInfo.IsColumnNull(objCFOPInfo.ColumnNames.Dest_cfop) Then
                MyBase.SetColumnNull(objCFOPInfo.ColumnNames.Dest_cfop)
            Else
                Me.Dest_cfop = objCFOPInfo.Dest_cfop
            End If

            ' AtInat_cfop and Grupo_cfop are copied straight across, with no null check, unlike
            ' the three columns above.
            Me.AtInat_cfop = objCFOPInfo.AtInat_cfop

            Me.Grupo_cfop = objCFOPInfo.Grupo_cfop

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' The info object is validated before the base Insert receives it, so a missing key throws
    ''' before any write.
    ''' </summary>
    Public Sub Insert(ByVal objCFOPInfo As CFOPInfo)

        Try
            Me.ValidaDados(objCFOPInfo)
            MyBase.Insert(objCFOPInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Alter follows the same order as Insert: validate first, then pass the info object to the
    ''' base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objCFOPInfo As CFOPInfo)

        Try
            Me.ValidaDados(objCFOPInfo)
            MyBase.Alter(objCFOPInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the key in a new CFOPInfo that has only CodFiscal_cfop set, then delegates to the info
    ''' overload.
    ''' </summary>
    Public Sub Delete(ByVal CodFiscal_cfop As String)

        Try
            Me.ValidaDELETE(CodFiscal_cfop)

            Dim objCFOPInfo As New CFOPInfo()
            objCFOPInfo.CodFiscal_cfop = CodFiscal_cfop
            Me.Delete(objCFOPInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then keeps the loaded rows in step. If rows are loaded, it
    ''' saves the current position and filter, finds the matching row, removes it and restores the
    ''' position.
    ''' </summary>
    Public Sub Delete(ByVal objCFOPInfo As CFOPInfo)

        Dim es As New CFOP()

        Try
            Me.ValidaDELETE(objCFOPInfo.CodFiscal_cfop)

            MyBase.Delete(objCFOPInfo)

            ' When no rows are loaded there is nothing local to remove, so the save and restore
            ' steps are skipped.
            If Me.RowCount Then
                MyBase.ArmazenarPosicaoEFiltro()

                Dim info As New CFOPInfo()
                info.CodFiscal_cfop = objCFOPInfo.CodFiscal_cfop
                MyBase.FindByPrimaryKey(info)

                ' EOF after the search means the row is not in the loaded set, so only the
                ' position and filter are restored.
                If Not Me.DefaultView.EOF Then


                    ' Both calls use adAffectCurrent, so they act only on the row that
                    ' FindByPrimaryKey made current.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)

                End If
                ' Restoring sits inside the If, so it runs only when ArmazenarPosicaoEFiltro has
                ' run.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' This reads the current row into a new info object. With no current row, where BOF or
    ''' EOF is set, it returns an info object with no values assigned.
    ''' </summary>
    Public Function GetInfoData() As CFOPInfo

        Dim objCFOPInfo As CFOPInfo = New CFOPInfo()

        ' Values are read only when the cursor is on a real row, because neither EOF nor BOF is
        ' set.
        If Me.DefaultView.EOF.Equals(False) AndAlso Me.DefaultView.BOF.Equals(False) Then

            objCFOPInfo.CodFiscal_cfop = Me.CodFiscal_cfop


            ' The nullable columns are assigned only when not null, so a null column stays
            ' unassigned in the info object.
            If Not MyBase.IsColumnNull("Natureza_cfop") Then
                objCFOPInfo.Natureza_cfop = Me.Natureza_cfop
            End If


            If Not MyBase.IsColumnNull("Tipo_cfop") Then
                objCFOPInfo.Tipo_cfop = Me.Tipo_cfop
            End If


            If Not MyBase.IsColumnNull("Dest_cfop") Then
                objCFOPInfo.Dest_cfop = Me.Dest_cfop
            End If

            ' AtInat_cfop and Grupo_cfop are copied with no null check, as in AddNew.
            objCFOPInfo.AtInat_cfop = Me.AtInat_cfop

            objCFOPInfo.Grupo_cfop = Me.Grupo_cfop

        End If

        Return objCFOPInfo
    End Function


#Region "Parameters"
    ''' <summary>
    ''' Each property read calls CriaADODBAParameter again rather than returning a stored object.
    ''' The name, SQL type and size given here are what the command builders and clauses use for the
    ''' column.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property CodFiscal_cfop() As UAUADODB.Parameter
            Get
                ' The name carries "@". GetInsertCommand strips it to get the column name, so each
                ' name must equal its column name apart from that prefix. The VarChar size is 7
                ' here and 350 for Natureza_cfop.
                Return UAUADODBUtil.CriaADODBAParameter("@CodFiscal_cfop", SqlDbType.VarChar, 7)
            End Get
        End Property

        Public Shared ReadOnly Property Natureza_cfop() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Natureza_cfop", SqlDbType.VarChar, 350)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_cfop() As UAUADODB.Parameter
            Get
                ' The numeric parameters pass size 0, while only the VarChar ones give a length.
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_cfop", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Dest_cfop() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Dest_cfop", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_cfop() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_cfop", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Grupo_cfop() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Grupo_cfop", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
#End Region


    ''' <summary>
    ''' Exposes the column names as instance properties on a ComClass. Each property returns the
    ''' matching constant through CFOP.ColumnNames.
    ''' </summary>
    <ComClass()> _
    Public Class CFOPColumnNames

        Public ReadOnly Property CodFiscal_cfop() As String
            Get
                Return CFOP.ColumnNames.CodFiscal_cfop
            End Get
        End Property

        Public ReadOnly Property Natureza_cfop() As String
            Get
                Return CFOP.ColumnNames.Natureza_cfop
            End Get
        End Property

        Public ReadOnly Property Tipo_cfop() As String
            Get
                Return CFOP.ColumnNames.Tipo_cfop
            End Get
        End Property

        Public ReadOnly Property Dest_cfop() As String
            Get
                Return CFOP.ColumnNames.Dest_cfop
            End Get
        End Property

        Public ReadOnly Property AtInat_cfop() As String
            Get
                Return CFOP.ColumnNames.AtInat_cfop
            End Get
        End Property

        Public ReadOnly Property Grupo_cfop() As String
            Get
                Return CFOP.ColumnNames.Grupo_cfop
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants are the names that the where and aggregate tear-offs pass to their parameter
    ''' objects, and they equal the string literals used in GetField and IsColumnNull above.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const CodFiscal_cfop As String = "CodFiscal_cfop"
        Public Const Natureza_cfop As String = "Natureza_cfop"
        Public Const Tipo_cfop As String = "Tipo_cfop"
        Public Const Dest_cfop As String = "Dest_cfop"
        Public Const AtInat_cfop As String = "AtInat_cfop"
        Public Const Grupo_cfop As String = "Grupo_cfop"
    End Class


#Region "Where Clause"
    ''' <summary>
    ''' Works in two layers. Each TearOff property builds a new WhereParameter and registers it on
    ''' the Query at once. The outer properties keep the first one they get, so reading the same
    ''' column twice does not register a second condition.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property CodFiscal_cfop() As WhereParameter
                Get
                    ' The operand starts as Equal. The condition is registered under the entity's
                    ' QuerySource as soon as it is created, before the caller sets a value on it.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodFiscal_cfop, Parameters.CodFiscal_cfop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Natureza_cfop() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Natureza_cfop, Parameters.Natureza_cfop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_cfop() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_cfop, Parameters.Tipo_cfop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Dest_cfop() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Dest_cfop, Parameters.Dest_cfop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_cfop() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_cfop, Parameters.AtInat_cfop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Grupo_cfop() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Grupo_cfop, Parameters.Grupo_cfop, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The first read goes through TearOff, which registers the condition. Later reads return
        ''' the cached object, so that condition stays registered only once.
        ''' </summary>
        Public ReadOnly Property CodFiscal_cfop() As WhereParameter
            Get
                If _CodFiscal_cfop_W Is Nothing Then
                    _CodFiscal_cfop_W = TearOff.CodFiscal_cfop
                End If
                Return _CodFiscal_cfop_W
            End Get
        End Property

        Public ReadOnly Property Natureza_cfop() As WhereParameter
            Get
                If _Natureza_cfop_W Is Nothing Then
                    _Natureza_cfop_W = TearOff.Natureza_cfop
                End If
                Return _Natureza_cfop_W
            End Get
        End Property

        Public ReadOnly Property Tipo_cfop() As WhereParameter
            Get
                If _Tipo_cfop_W Is Nothing Then
                    _Tipo_cfop_W = TearOff.Tipo_cfop
                End If
                Return _Tipo_cfop_W
            End Get
        End Property

        Public ReadOnly Property Dest_cfop() As WhereParameter
            Get
                If _Dest_cfop_W Is Nothing Then
                    _Dest_cfop_W = TearOff.Dest_cfop
                End If
                Return _Dest_cfop_W
            End Get
        End Property

        Public ReadOnly Property AtInat_cfop() As WhereParameter
            Get
                If _AtInat_cfop_W Is Nothing Then
                    _AtInat_cfop_W = TearOff.AtInat_cfop
                End If
                Return _AtInat_cfop_W
            End Get
        End Property

        Public ReadOnly Property Grupo_cfop() As WhereParameter
            Get
                If _Grupo_cfop_W Is Nothing Then
                    _Grupo_cfop_W = TearOff.Grupo_cfop
                End If
                Return _Grupo_cfop_W
            End Get
        End Property

        Private _CodFiscal_cfop_W As WhereParameter = Nothing
        Private _Natureza_cfop_W As WhereParameter = Nothing
        Private _Tipo_cfop_W As WhereParameter = Nothing
        Private _Dest_cfop_W As WhereParameter = Nothing
        Private _AtInat_cfop_W As WhereParameter = Nothing
        Private _Grupo_cfop_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and also flushes them from the Query. Clearing only the
        ''' fields would leave the old conditions in the Query, and the next read would add a
        ''' duplicate.
        ''' </summary>
        Public Sub WhereClauseReset()

            _CodFiscal_cfop_W = Nothing
            _Natureza_cfop_W = Nothing
            _Tipo_cfop_W = Nothing
            _Dest_cfop_W = Nothing
            _AtInat_cfop_W = Nothing
            _Grupo_cfop_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Stores the entity whose Query receives every condition from this clause and its
        ''' tear-off.
        ''' </summary>
        Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Created on first read and bound to this clause, so the tear-off reaches the entity
        ''' through the clause's _entity field.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _entity As BusinessEntity
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Uses the same two layers as WhereClause: tear-off properties create and register a new
    ''' AggregateParameter on each read, and the outer properties keep the first one.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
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


            Public ReadOnly Property CodFiscal_cfop() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodFiscal_cfop, Parameters.CodFiscal_cfop)
                    ' Unlike the where tear-off, no QuerySource is passed here, only the parameter
                    ' itself.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Natureza_cfop() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Natureza_cfop, Parameters.Natureza_cfop)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_cfop() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_cfop, Parameters.Tipo_cfop)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Dest_cfop() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Dest_cfop, Parameters.Dest_cfop)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_cfop() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_cfop, Parameters.AtInat_cfop)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Grupo_cfop() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Grupo_cfop, Parameters.Grupo_cfop)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' The cached object is returned on later reads, so each column is added to the aggregate
        ''' query only once until the reset below.
        ''' </summary>
        Public ReadOnly Property CodFiscal_cfop() As AggregateParameter
            Get
                If _CodFiscal_cfop_W Is Nothing Then
                    _CodFiscal_cfop_W = TearOff.CodFiscal_cfop
                End If
                Return _CodFiscal_cfop_W
            End Get
        End Property

        Public ReadOnly Property Natureza_cfop() As AggregateParameter
            Get
                If _Natureza_cfop_W Is Nothing Then
                    _Natureza_cfop_W = TearOff.Natureza_cfop
                End If
                Return _Natureza_cfop_W
            End Get
        End Property

        Public ReadOnly Property Tipo_cfop() As AggregateParameter
            Get
                If _Tipo_cfop_W Is Nothing Then
                    _Tipo_cfop_W = TearOff.Tipo_cfop
                End If
                Return _Tipo_cfop_W
            End Get
        End Property

        Public ReadOnly Property Dest_cfop() As AggregateParameter
            Get
                If _Dest_cfop_W Is Nothing Then
                    _Dest_cfop_W = TearOff.Dest_cfop
                End If
                Return _Dest_cfop_W
            End Get
        End Property

        Public ReadOnly Property AtInat_cfop() As AggregateParameter
            Get
                If _AtInat_cfop_W Is Nothing Then
                    _AtInat_cfop_W = TearOff.AtInat_cfop
                End If
                Return _AtInat_cfop_W
            End Get
        End Property

        Public ReadOnly Property Grupo_cfop() As AggregateParameter
            Get
                If _Grupo_cfop_W Is Nothing Then
                    _Grupo_cfop_W = TearOff.Grupo_cfop
                End If
                Return _Grupo_cfop_W
            End Get
        End Property

        Private _CodFiscal_cfop_W As AggregateParameter = Nothing
        Private _Natureza_cfop_W As AggregateParameter = Nothing
        Private _Tipo_cfop_W As AggregateParameter = Nothing
        Private _Dest_cfop_W As AggregateParameter = Nothing
        Private _AtInat_cfop_W As AggregateParameter = Nothing
        Private _Grupo_cfop_W As AggregateParameter = Nothing

        ''' <summary>
        ''' As with WhereClauseReset, both the local cache and the Query's aggregate list are
        ''' cleared, so the next read starts fresh.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _CodFiscal_cfop_W = Nothing
            _Natureza_cfop_W = Nothing
            _Tipo_cfop_W = Nothing
            _Dest_cfop_W = Nothing
            _AtInat_cfop_W = Nothing
            _Grupo_cfop_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Wraps a single JoinParameter. JoinsProxy creates a new wrapper on each lookup, so the _J
    ''' caches last only as long as one wrapper, while the conditions themselves live in the shared
    ''' JoinParameter.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

#Region "JoinParameter TearOff's"
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodFiscal_cfop() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The lookup is by column name in the JoinParameter's dictionary. Two wrappers
                    ' over the same join therefore get back the same condition instead of adding a
                    ' second one.
                    If _clause.JoinConditions.ContainsKey("CodFiscal_cfop") Then
                        where = _clause.JoinConditions("CodFiscal_cfop")
                    Else
                        ' The condition is created with the Equal operand and the table name
                        ' "CFOP", then added to the JoinParameter so later lookups by this key
                        ' find it.
                        where = New JoinCondition("CodFiscal_cfop", Parameters.CodFiscal_cfop, "", WhereParameter.Operand.Equal, False, Nothing, "CFOP")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Natureza_cfop() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Natureza_cfop") Then
                        where = _clause.JoinConditions("Natureza_cfop")
                    Else
                        where = New JoinCondition("Natureza_cfop", Parameters.Natureza_cfop, "", WhereParameter.Operand.Equal, False, Nothing, "CFOP")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_cfop() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Tipo_cfop") Then
                        where = _clause.JoinConditions("Tipo_cfop")
                    Else
                        where = New JoinCondition("Tipo_cfop", Parameters.Tipo_cfop, "", WhereParameter.Operand.Equal, False, Nothing, "CFOP")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Dest_cfop() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Dest_cfop") Then
                        where = _clause.JoinConditions("Dest_cfop")
                    Else
                        where = New JoinCondition("Dest_cfop", Parameters.Dest_cfop, "", WhereParameter.Operand.Equal, False, Nothing, "CFOP")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_cfop() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("AtInat_cfop") Then
                        where = _clause.JoinConditions("AtInat_cfop")
                    Else
                        where = New JoinCondition("AtInat_cfop", Parameters.AtInat_cfop, "", WhereParameter.Operand.Equal, False, Nothing, "CFOP")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Grupo_cfop() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Grupo_cfop") Then
                        where = _clause.JoinConditions("Grupo_cfop")
                    Else
                        where = New JoinCondition("Grupo_cfop", Parameters.Grupo_cfop, "", WhereParameter.Operand.Equal, False, Nothing, "CFOP")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
#End Region


#Region "JoinCondition Properties Columns"

        ''' <summary>
        ''' Both methods act directly on the wrapped JoinParameter's list of result columns taken
        ''' from the joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Caches the condition from the first tear-off read. The tear-off itself already avoids
        ''' duplicates through the dictionary check.
        ''' </summary>
        Public ReadOnly Property CodFiscal_cfop() As JoinCondition
            Get
                If _CodFiscal_cfop_J Is Nothing Then
                    _CodFiscal_cfop_J = TearOff.CodFiscal_cfop
                End If
                Return _CodFiscal_cfop_J
            End Get
        End Property

        Public ReadOnly Property Natureza_cfop() As JoinCondition
            Get
                If _Natureza_cfop_J Is Nothing Then
                    _Natureza_cfop_J = TearOff.Natureza_cfop
                End If
                Return _Natureza_cfop_J
            End Get
        End Property

        Public ReadOnly Property Tipo_cfop() As JoinCondition
            Get
                If _Tipo_cfop_J Is Nothing Then
                    _Tipo_cfop_J = TearOff.Tipo_cfop
                End If
                Return _Tipo_cfop_J
            End Get
        End Property

        Public ReadOnly Property Dest_cfop() As JoinCondition
            Get
                If _Dest_cfop_J Is Nothing Then
                    _Dest_cfop_J = TearOff.Dest_cfop
                End If
                Return _Dest_cfop_J
            End Get
        End Property

        Public ReadOnly Property AtInat_cfop() As JoinCondition
            Get
                If _AtInat_cfop_J Is Nothing Then
                    _AtInat_cfop_J = TearOff.AtInat_cfop
                End If
                Return _AtInat_cfop_J
            End Get
        End Property

        Public ReadOnly Property Grupo_cfop() As JoinCondition
            Get
                If _Grupo_cfop_J Is Nothing Then
                    _Grupo_cfop_J = TearOff.Grupo_cfop
                End If
                Return _Grupo_cfop_J
            End Get
        End Property

        Private _CodFiscal_cfop_J As JoinCondition = Nothing
        Private _Natureza_cfop_J As JoinCondition = Nothing
        Private _Tipo_cfop_J As JoinCondition = Nothing
        Private _Dest_cfop_J As JoinCondition = Nothing
        Private _AtInat_cfop_J As JoinCondition = Nothing
        Private _Grupo_cfop_J As JoinCondition = Nothing

        ''' <summary>
        ''' This removes every join condition from the shared JoinParameter. The _J fields on
        ''' this instance are set back to Nothing as well.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._CodFiscal_cfop_J = Nothing
            Me._Natureza_cfop_J = Nothing
            Me._Tipo_cfop_J = Nothing
            Me._Dest_cfop_J = Nothing
            Me._AtInat_cfop_J = Nothing
            Me._Grupo_cfop_J = Nothing
        End Sub

        ''' <summary>
        ''' Builds the dictionary key from the column parameter's name without "@". With no
        ''' FromJoinClause the key is the bare column, such as "Grupo_cfop". With a clause whose
        ''' alias is "c" it becomes "[c].[Grupo_cfop]". An existing condition with that key is
        ''' returned unchanged, so Operand is used only when a new condition is created.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim where As JoinCondition
            Dim key As String
            If FromJoinClause Is Nothing Then
                key = ColumnParameter.Name.Replace("@", "")
            Else
                ' The other clause's private _joinparameter can be read here because both objects
                ' are instances of JoinClause.
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(key) = True Then
                where = _joinparameter.JoinConditions(key)
            Else
                where = New JoinCondition(key, ColumnParameter, "", Operand, False)
                Me._joinparameter.AddJoinCondition(where)
            End If
            Return where
        End Function

#End Region

        ''' <summary>
        ''' The JoinParameter passed to the constructor. All conditions, result columns and the
        ''' clear method work on it.
        ''' </summary>
        Dim _joinparameter As JoinParameter
        Dim _tearOff As TearOffJoinParameter
    End Class
#End Region


    ''' <summary>
    ''' Indexes the registered joins by alias and wraps each one in a JoinClause.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Each read builds a new JoinClause over the stored JoinParameter. An alias that
                ' is not present returns Nothing rather than throwing.
                If Me.Contains(JoinedAlias) Then Return New JoinClause(MyBase.Item(JoinedAlias))
                Return Nothing
            End Get
        End Property


    End Class

End Class
