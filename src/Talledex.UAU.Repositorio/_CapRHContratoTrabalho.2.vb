' Partial abstract record class over SqlClientEntity that exposes columns of a contract table as
' strings and builds its ADODB insert, update and delete commands. Each string property maps a
' null column to an empty string on read, and maps an empty string back to a null column on write,
' converting any other text through a typed helper before it reaches the typed property.
' CreateParameters appends one fixed, ordered parameter list, which the insert command turns into
' its column list and placeholders and the update command passes to GetSQLUpdate. The delete
' command uses only the key parameter named by GetPrimaryKeyFields. The Where, Aggregate and Joins
' helpers are each created on first read and cached, and Item positions the row cursor by
' rewinding and stepping forward.
Imports System.Text

Imports UAUADODB
Imports Talledex.UAU
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


Partial Public MustInherit Class _CapRHContratoTrabalho
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " Class Members Declarations "


#End Region


#Region " Custom Members Declarations "
#End Region

    ''' <summary>
    ''' String view of a boolean column. The getter returns String.Empty for a null column;
    ''' otherwise it reads the raw value through GetField, passing both the field and its column
    ''' name, and formats it with GetBooleanAsString. The setter treats String.Empty as a request to
    ''' store null, so a null column read back as "" and written again stays null.
    ''' </summary>
    Public Overridable Property s_CotaDeficiencia_CapRhCT() As String
        Get
            If Me.IsColumnNull(fields.CotaDeficiencia_CapRhCT) = True Then
                Return String.Empty
            Else

                Return GetBooleanAsString(GetField(fields.CotaDeficiencia_CapRhCT, "CotaDeficiencia_CapRhCT"))

            End If
        End Get

        Set(ByVal Value As String)
            ' Only an exact String.Empty clears the column; any other text, including spaces, goes
            ' to SetBooleanAsString before it is assigned to the typed property.
            If String.Empty = Value Then
                Me.SetColumnNull(fields.CotaDeficiencia_CapRhCT)
            Else
                Me.CotaDeficiencia_CapRhCT = Me.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-to-empty mapping for a text column, which means an empty text value can never be
    ''' stored as such: assigning "" writes null instead.
    ''' </summary>
    Public Overridable Property s_JustificativaContratacao_CapRhCT() As String
        Get
            If Me.IsColumnNull(fields.JustificativaContratacao_CapRhCT) = True Then
                Return String.Empty
            Else

                Return GetStringAsString(GetField(fields.JustificativaContratacao_CapRhCT, "JustificativaContratacao_CapRhCT"))

            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(fields.JustificativaContratacao_CapRhCT)
            Else
                Me.JustificativaContratacao_CapRhCT = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column with the same rule: "" on read means null, and "" on write stores null.
    ''' </summary>
    Public Overridable Property s_DescSalarioVariavel_CapRhCT() As String
        Get
            If Me.IsColumnNull(fields.DescSalarioVariavel_CapRhCT) = True Then
                Return String.Empty
            Else

                Return GetStringAsString(GetField(fields.DescSalarioVariavel_CapRhCT, "DescSalarioVariavel_CapRhCT"))

            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(fields.DescSalarioVariavel_CapRhCT)
            Else
                Me.DescSalarioVariavel_CapRhCT = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short-typed column; non-empty input is converted by SetShortAsString before it reaches the
    ''' typed property, so that conversion decides what happens to non-numeric text.
    ''' </summary>
    Public Overridable Property s_EmpEduc_CapRhCT() As String
        Get
            If Me.IsColumnNull(fields.EmpEduc_CapRhCT) = True Then
                Return String.Empty
            Else

                Return GetShortAsString(GetField(fields.EmpEduc_CapRhCT, "EmpEduc_CapRhCT"))

            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(fields.EmpEduc_CapRhCT)
            Else
                Me.EmpEduc_CapRhCT = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column read through GetIntegerAsString and written through SetIntegerAsString, with
    ''' "" standing for null in both directions.
    ''' </summary>
    Public Overridable Property s_NumEntEduc_CapRhCT() As String
        Get
            If Me.IsColumnNull(fields.NumEntEduc_CapRhCT) = True Then
                Return String.Empty
            Else

                Return GetIntegerAsString(GetField(fields.NumEntEduc_CapRhCT, "NumEntEduc_CapRhCT"))

            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(fields.NumEntEduc_CapRhCT)
            Else
                Me.NumEntEduc_CapRhCT = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column following the same empty-means-null convention as the other string wrappers.
    ''' </summary>
    Public Overridable Property s_MtvDesligTSV_CapRhCT() As String
        Get
            If Me.IsColumnNull(fields.MtvDesligTSV_CapRhCT) = True Then
                Return String.Empty
            Else

                Return GetStringAsString(GetField(fields.MtvDesligTSV_CapRhCT, "MtvDesligTSV_CapRhCT"))

            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(fields.MtvDesligTSV_CapRhCT)
            Else
                Me.MtvDesligTSV_CapRhCT = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed column; values pass through GetByteAsString on read and SetByteAsString on write.
    ''' </summary>
    Public Overridable Property s_ClauAsseg_CapRhCT() As String
        Get
            If Me.IsColumnNull(fields.ClauAsseg_CapRhCT) = True Then
                Return String.Empty
            Else

                Return GetByteAsString(GetField(fields.ClauAsseg_CapRhCT, "ClauAsseg_CapRhCT"))

            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(fields.ClauAsseg_CapRhCT)
            Else
                Me.ClauAsseg_CapRhCT = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Second byte-typed column with the same conversion pair and null handling.
    ''' </summary>
    Public Overridable Property s_TmpParc_CapRhCT() As String
        Get
            If Me.IsColumnNull(fields.TmpParc_CapRhCT) = True Then
                Return String.Empty
            Else

                Return GetByteAsString(GetField(fields.TmpParc_CapRhCT, "TmpParc_CapRhCT"))

            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(fields.TmpParc_CapRhCT)
            Else
                Me.TmpParc_CapRhCT = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column; an empty value written here becomes a null column, not an empty string.
    ''' </summary>
    Public Overridable Property s_JustificativaProrrogacao_CapRhCT() As String
        Get
            If Me.IsColumnNull(fields.JustificativaProrrogacao_CapRhCT) = True Then
                Return String.Empty
            Else

                Return GetStringAsString(GetField(fields.JustificativaProrrogacao_CapRhCT, "JustificativaProrrogacao_CapRhCT"))

            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(fields.JustificativaProrrogacao_CapRhCT)
            Else
                Me.JustificativaProrrogacao_CapRhCT = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column using the shared pattern of an IsColumnNull check, then GetField with the column
    ''' name.
    ''' </summary>
    Public Overridable Property s_ObjetoDeterminante_CapRhCT() As String
        Get
            If Me.IsColumnNull(fields.ObjetoDeterminante_CapRhCT) = True Then
                Return String.Empty
            Else

                Return GetStringAsString(GetField(fields.ObjetoDeterminante_CapRhCT, "ObjetoDeterminante_CapRhCT"))

            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(fields.ObjetoDeterminante_CapRhCT)
            Else
                Me.ObjetoDeterminante_CapRhCT = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column; storing "" clears it to null.
    ''' </summary>
    Public Overridable Property s_NrProcTrab_CapRhCT() As String
        Get
            If Me.IsColumnNull(fields.NrProcTrab_CapRhCT) = True Then
                Return String.Empty
            Else

                Return GetStringAsString(GetField(fields.NrProcTrab_CapRhCT, "NrProcTrab_CapRhCT"))

            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(fields.NrProcTrab_CapRhCT)
            Else
                Me.NrProcTrab_CapRhCT = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column handled like CotaDeficiencia_CapRhCT, through GetBooleanAsString and
    ''' SetBooleanAsString.
    ''' </summary>
    Public Overridable Property s_MatriculaTSVE_CapRhCT() As String
        Get
            If Me.IsColumnNull(fields.MatriculaTSVE_CapRhCT) = True Then
                Return String.Empty
            Else

                Return GetBooleanAsString(GetField(fields.MatriculaTSVE_CapRhCT, "MatriculaTSVE_CapRhCT"))

            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(fields.MatriculaTSVE_CapRhCT)
            Else
                Me.MatriculaTSVE_CapRhCT = Me.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer code column; "" on write stores null rather than zero.
    ''' </summary>
    Public Overridable Property s_CodPesEntQualificadora_CapRhCT() As String
        Get
            If Me.IsColumnNull(fields.CodPesEntQualificadora_CapRhCT) = True Then
                Return String.Empty
            Else

                Return GetIntegerAsString(GetField(fields.CodPesEntQualificadora_CapRhCT, "CodPesEntQualificadora_CapRhCT"))

            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(fields.CodPesEntQualificadora_CapRhCT)
            Else
                Me.CodPesEntQualificadora_CapRhCT = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer code column with the same conversion and null rules as the one above.
    ''' </summary>
    Public Overridable Property s_CodPesEstAtivPratica_CapRhCT() As String
        Get
            If Me.IsColumnNull(fields.CodPesEstAtivPratica_CapRhCT) = True Then
                Return String.Empty
            Else

                Return GetIntegerAsString(GetField(fields.CodPesEstAtivPratica_CapRhCT, "CodPesEstAtivPratica_CapRhCT"))

            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(fields.CodPesEstAtivPratica_CapRhCT)
            Else
                Me.CodPesEstAtivPratica_CapRhCT = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' The clause is created once, bound to this entity, and kept in _whereClause, so every later
    ''' read returns that same instance.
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
    ''' Cached in the same way as Where: the first read creates an AggregateClause for this entity
    ''' and later reads reuse it.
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
    ''' Builds a positional insert whose columns and placeholders come from the parameters
    ''' CreateParameters appends, in that order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        Dim param As UAUADODB.Parameter
        Dim paramNames As StringBuilder = New StringBuilder
        Dim values As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' Each parameter name, with "@" removed, becomes a bracketed column, and each one adds a
        ' "?" placeholder. For example, "@NumCapRH_CapRhCT" yields "[NumCapRH_CapRhCT]," and "?,".
        For Each param In cmd.Parameters
            paramNames.Append("[")
            paramNames.Append(param.Name.Replace("@", ""))
            paramNames.Append("],")
            values.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each builder. CreateParameters
        ' always appends 26 parameters, so neither builder is empty here. With two columns A and B
        ' the text would be "INSERT INTO [source] ([A],[B]) VALUES (?,?)".
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
            Me.QuerySource, paramNames.ToString(0, paramNames.Length - 1), _
            values.ToString(0, values.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same full parameter set as the insert; the statement text comes from GetSQLUpdate,
    ''' built from that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Delete needs only the key, so it appends just the NumCapRH_CapRhCT parameter rather than
    ''' calling CreateParameters.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sqlWhere As StringBuilder = New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_CapRHContratoTrabalho.Parameters.NumCapRH_CapRhCT)
        ' The command text starts with the output of CriaDeclaracaoParametros, and the DELETE is
        ' appended after it with &=, so that text stays in front of the statement.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The WHERE condition comes from GetWherePrimaryKey; the key field listed in
        ' GetPrimaryKeyFields is NumCapRH_CapRhCT, matching the one parameter appended above.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd

    End Function


    ''' <summary>
    ''' The order of these appends fixes the insert's column and placeholder order. A new column
    ''' needs an entry here to be included in the insert and update commands.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_CapRHContratoTrabalho.Parameters.NumCapRH_CapRhCT)
        cmd.Parameters.Append(_CapRHContratoTrabalho.Parameters.TpAdmissao_CapRhCT)
        cmd.Parameters.Append(_CapRHContratoTrabalho.Parameters.IndAdmissao_CapRhCT)
        cmd.Parameters.Append(_CapRHContratoTrabalho.Parameters.NatAtividade_CapRhCT)
        cmd.Parameters.Append(_CapRHContratoTrabalho.Parameters.DtTerminoContrato_CapRhCT)
        cmd.Parameters.Append(_CapRHContratoTrabalho.Parameters.TrabTemporario_CapRhCT)
        cmd.Parameters.Append(_CapRHContratoTrabalho.Parameters.MotivoContratacao_CapRhCT)
        cmd.Parameters.Append(_CapRHContratoTrabalho.Parameters.CpfSubstituido_CapRhCT)
        cmd.Parameters.Append(_CapRHContratoTrabalho.Parameters.UsrAlt_CapRhCT)
        cmd.Parameters.Append(_CapRHContratoTrabalho.Parameters.DataAlt_CapRhCT)
        cmd.Parameters.Append(_CapRHContratoTrabalho.Parameters.TipoRegPrev_CapRhCT)
        cmd.Parameters.Append(_CapRHContratoTrabalho.Parameters.TipoRegTrab_CapRhCT)

        ' These appends cover the columns with string wrappers above and follow the first twelve
        ' parameters.
        cmd.Parameters.Append(_CapRHContratoTrabalho.Parameters.CotaDeficiencia_CapRhCT)
        cmd.Parameters.Append(_CapRHContratoTrabalho.Parameters.JustificativaContratacao_CapRhCT)
        cmd.Parameters.Append(_CapRHContratoTrabalho.Parameters.DescSalarioVariavel_CapRhCT)
        cmd.Parameters.Append(_CapRHContratoTrabalho.Parameters.EmpEduc_CapRhCT)
        cmd.Parameters.Append(_CapRHContratoTrabalho.Parameters.NumEntEduc_CapRhCT)
        cmd.Parameters.Append(_CapRHContratoTrabalho.Parameters.MtvDesligTSV_CapRhCT)
        cmd.Parameters.Append(_CapRHContratoTrabalho.Parameters.ClauAsseg_CapRhCT)
        cmd.Parameters.Append(_CapRHContratoTrabalho.Parameters.TmpParc_CapRhCT)
        cmd.Parameters.Append(_CapRHContratoTrabalho.Parameters.JustificativaProrrogacao_CapRhCT)
        cmd.Parameters.Append(_CapRHContratoTrabalho.Parameters.ObjetoDeterminante_CapRhCT)
        cmd.Parameters.Append(_CapRHContratoTrabalho.Parameters.NrProcTrab_CapRhCT)
        cmd.Parameters.Append(_CapRHContratoTrabalho.Parameters.MatriculaTSVE_CapRhCT)
        cmd.Parameters.Append(_CapRHContratoTrabalho.Parameters.CodPesEntQualificadora_CapRhCT)
        cmd.Parameters.Append(_CapRHContratoTrabalho.Parameters.CodPesEstAtivPratica_CapRhCT)

    End Sub

    ''' <summary>
    ''' Single-column key; it is the same field appended first in CreateParameters and the only
    ''' parameter used by the delete command.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"NumCapRH_CapRhCT"}

    End Function

#Region "Helper Properties"

    ''' <summary>
    ''' Zero-based positioning by rewinding and then calling MoveNext Index times. For example,
    ''' Index 3 with RowCount 5 gives three moves, landing on the fourth row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An index at or past RowCount moves RowCount - 1 times, which steps to the last row.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' The loop runs RowCount - 1 times. When RowCount is 0, any Index of 0 or more takes
            ' this branch, and 0 To -2 runs no moves, so only Rewind happens.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Zero and negative indexes both leave the cursor on the first row.
            Me.Rewind()
        Else
            Me.Rewind()
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If

    End Sub

#End Region

#Region "Joins"

    ''' <summary>
    ''' On first read a JoinsProxy is created and handed to Query.SetJoins once; later reads return
    ''' the cached proxy without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy

                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#End Region

#Region "Validações dos dados"

    ''' <summary>
    ''' Runs the null checks; the catch rethrows with a bare Throw, so the caller receives the
    ''' original exception with its stack intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCapRHContratoTrabalhoInfo As CapRHContratoTrabalhoInfo)

        Try

            ValidaDadosNotNull(objCapRHContratoTrabalhoInfo)

        Catch ex As Exception
            'Repassa o erro.
            Throw

        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal NumCapRH_CapRhCT As Integer)


    End Sub

    Private Sub ValidaDadosNotNull(ByVal objCapRHContratoTrabalhoInfo As CapRHContratoTrabalhoInfo)

        Dim ErrorMessage As String = ""

        Try

            ' A non-empty ErrorMessage is raised as ExceptionValoresInvalidos, with an empty first
            ' argument and the accumulated message as the second.
            If ErrorMessage <> "" Then
                Throw New ExceptionValoresInvalidos("", ErrorMessage)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

End Class
