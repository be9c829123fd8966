' Maps one table row to typed properties and builds the ADO commands that persist it. The string
' wrappers convert byte and integer columns to and from text, and an empty string means a null
' column. Where, Aggregate and Joins are each created on first access and then reused. Insert and
' update share one parameter list, and delete binds the two key columns named by
' GetPrimaryKeyFields. Item moves the row cursor by rewinding and stepping forward, and the
' validation routines gather the names of every missing required field and throw them in one
' exception.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Text

Partial Public MustInherit Class _ProvDescEmp
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Fields "
#End Region	

#Region "String Properties"
    Public Overridable Property s_Alocacao_PDEmp() As String
        Get
            ' A null column comes back as an empty string, so callers cannot tell null from a
            ' stored empty value through this wrapper.
            If MyBase.IsColumnNull("Alocacao_PDEmp") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Alocacao_PDEmp, "Alocacao_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            ' In VB a Nothing string compares equal to String.Empty, so both Nothing and "" clear
            ' the column instead of being converted.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Alocacao_PDEmp")
            Else
                ' Non-empty text is converted by SetByteAsString and stored through the typed
                ' property, so conversion rules live in the base class.
                Me.Alocacao_PDEmp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AlocacaoDiasTrabDesc_PDEmp() As String
        Get
            If MyBase.IsColumnNull("AlocacaoDiasTrabDesc_PDEmp") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.AlocacaoDiasTrabDesc_PDEmp, "AlocacaoDiasTrabDesc_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("AlocacaoDiasTrabDesc_PDEmp")
            Else
                Me.AlocacaoDiasTrabDesc_PDEmp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_IncImp_PDEmp() As String
        Get
            If MyBase.IsColumnNull("IncImp_PDEmp") Then
                Return String.Empty
            Else
                ' Same pattern as the byte wrappers above, but the column is read and written
                ' through the integer conversion helpers.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.IncImp_PDEmp, "IncImp_PDEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("IncImp_PDEmp")
            Else
                Me.IncImp_PDEmp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "Where Clause"
    Public ReadOnly Property Where() As WhereClause
        Get
            ' The clause is built once per entity instance and bound to Me, so every access
            ' returns the same object and whatever was set on it persists.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property
#End Region

#Region "AggregateClause"
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Same lazy, once-per-instance creation as Where, so repeated access shares one
            ' aggregate clause.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

#End Region	

#Region "Generate Insert and Update Commands"
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New Command
        Dim sql As StringBuilder = New StringBuilder
        Dim sqlValues As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The column list and the "?" placeholders both come from this one parameter list, so
        ' positional binding lines up only because they are built in the same loop.
        Me.CreateParameters(cmd)
        For Each p As Parameter In cmd.Parameters
            sql.Append("[")
            ' The parameter name minus its "@" is used as the column name, so each parameter name
            ' must match its column.
            sql.Append(p.Name.Replace("@", ""))
            sql.Append("],")
            sqlValues.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma left by the loop. With parameters A and
        ' B this yields "INSERT INTO [T] ([A],[B]) VALUES (?,?)".
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sql.ToString(0, sql.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1))
        Return cmd

    End Function

    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' GetSQLUpdate receives the same parameters in CreateParameters order, so insert and
        ' update stay consistent when a column is added there.
        Me.CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    Protected Overrides Function GetDeleteCommand() As Command
        Dim sql As StringBuilder = New StringBuilder()
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Key parameters are appended in the order CodEmp then CodProvDesc, which is the order
        ' GetPrimaryKeyFields returns.
        cmd.Parameters.Append(Parameters.CodEmp_PDEmp)
        cmd.Parameters.Append(Parameters.CodProvDesc_PDEmp)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The DELETE text is appended after whatever CriaDeclaracaoParametros produced, so the
        ' prefix must stay first in CommandText.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()
        Return cmd
    End Function

#End Region	

#Region "CreateParameters"
    ''' <summary>
    ''' The append order here fixes the column order of the INSERT and the parameter order
    ''' GetSQLUpdate sees. A new column needs an entry here to be written.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.CodProvDesc_PDEmp)
        cmd.Parameters.Append(Parameters.CodEmp_PDEmp)
        cmd.Parameters.Append(Parameters.Descricao_PDEmp)
        cmd.Parameters.Append(Parameters.Tipo_PDEmp)
        cmd.Parameters.Append(Parameters.TipoCalculo_PDEmp)
        cmd.Parameters.Append(Parameters.QtdeValor_PDEmp)
        cmd.Parameters.Append(Parameters.Porcentual_PDEmp)
        cmd.Parameters.Append(Parameters.BaseCalculo_PDEmp)
        cmd.Parameters.Append(Parameters.HoraExtraDSR_PDEmp)
        cmd.Parameters.Append(Parameters.PorcDSR_PDEmp)
        cmd.Parameters.Append(Parameters.RAIS_PDEmp)
        cmd.Parameters.Append(Parameters.CategDirf_PDEmp)
        cmd.Parameters.Append(Parameters.Rescisao_PDEmp)
        cmd.Parameters.Append(Parameters.Irrf_PDEmp)
        cmd.Parameters.Append(Parameters.Inss_PDEmp)
        cmd.Parameters.Append(Parameters.Fgts_PDEmp)
        cmd.Parameters.Append(Parameters.DecTerceiro_PDEmp)
        cmd.Parameters.Append(Parameters.Ferias_PDEmp)
        cmd.Parameters.Append(Parameters.PensaoAl_PDEmp)
        cmd.Parameters.Append(Parameters.ContSindical_PDEmp)
        cmd.Parameters.Append(Parameters.BaseAdtoQuinz_PDEmp)
        cmd.Parameters.Append(Parameters.AtInat_PDEmp)
        cmd.Parameters.Append(Parameters.VerbaIrrf_PDEmp)
        cmd.Parameters.Append(Parameters.VerbaDec_PDEmp)
        cmd.Parameters.Append(Parameters.VerbaInss_PDEmp)
        cmd.Parameters.Append(Parameters.Fixo_PDEmp)
        cmd.Parameters.Append(Parameters.ValorLimite_PDEmp)
        cmd.Parameters.Append(Parameters.ValorExterno_PDEmp)
        cmd.Parameters.Append(Parameters.Instituto_PDEmp)
        cmd.Parameters.Append(Parameters.UsrCad_PDEmp)
        cmd.Parameters.Append(Parameters.DataCad_PDEmp)
        cmd.Parameters.Append(Parameters.CodEntidade_PDEmp)
        cmd.Parameters.Append(Parameters.Cap_PDEmp)
        cmd.Parameters.Append(Parameters.UsrAlt_PDEmp)
        cmd.Parameters.Append(Parameters.DataAlt_PDEmp)
        cmd.Parameters.Append(Parameters.Retencao_PDEmp)
        cmd.Parameters.Append(Parameters.CodTv_PDEmp)
        cmd.Parameters.Append(Parameters.CodPesFav_PDEmp)
        cmd.Parameters.Append(Parameters.ChequeNominal_PDEmp)
        cmd.Parameters.Append(Parameters.DiasTrab_PDEmp)
        cmd.Parameters.Append(Parameters.CodEventoRes_PDEmp)
        cmd.Parameters.Append(Parameters.CodEventoPonto_PDEmp)
        cmd.Parameters.Append(Parameters.Salario_PDEmp)
        cmd.Parameters.Append(Parameters.Anexos_PDEmp)
        cmd.Parameters.Append(Parameters.NumProcINSS_PDEmp)
        cmd.Parameters.Append(Parameters.NumProcIRRF_PDEmp)
        cmd.Parameters.Append(Parameters.NumProcFGTS_PDEmp)
        cmd.Parameters.Append(Parameters.VerbaIrrfPlr_PDEmp)
        cmd.Parameters.Append(Parameters.DiasHoras_PDEmp)
        cmd.Parameters.Append(Parameters.CodIncINSS_PDEmp)
        cmd.Parameters.Append(Parameters.CodIncIRRF_PDEmp)
        cmd.Parameters.Append(Parameters.CodIncFGTS_PDEmp)
        cmd.Parameters.Append(Parameters.ExtensaoDecisao_PDEmp)
        cmd.Parameters.Append(Parameters.InicioValidade_PDEmp)
        cmd.Parameters.Append(Parameters.TerminoValidade_PDEmp)
        cmd.Parameters.Append(Parameters.DiasTrabDescFolha_PDEmp)
        cmd.Parameters.Append(Parameters.DiasTrabDescAdiant_PDEmp)
        cmd.Parameters.Append(Parameters.DiasTrabDescRescisao_PDEmp)
        cmd.Parameters.Append(Parameters.CapEstorno_PDEmp)
        cmd.Parameters.Append(Parameters.Observacao_PDEmp)
        cmd.Parameters.Append(Parameters.Natureza_PDEmp)
        cmd.Parameters.Append(Parameters.Alocacao_PDEmp)
        cmd.Parameters.Append(Parameters.AlocacaoDiasTrabDesc_PDEmp)
        cmd.Parameters.Append(Parameters.IncImp_PDEmp)
    End Sub
#End Region

#Region "Primary Key"

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The order of these names matches the parameter order GetDeleteCommand appends.
        Return New String() {"CodEmp_PDEmp", "CodProvDesc_PDEmp"}
    End Function

#End Region

#Region "IndexerProperty"

    ''' <summary>
    ''' Navigation always restarts from the first row and steps forward, so the cost grows with
    ''' Index. For example, Index 3 rewinds and then moves three times. Zero or negative rewinds
    ''' only. Index at or past RowCount moves RowCount - 1 times.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' When RowCount is 0 this branch wins for any non-negative Index. The loop then runs 0 To
        ' -2, which is zero moves, so only the rewind happens.
        If Index >= RowCount Then
            Rewind()

            ' Running to RowCount - 2 makes RowCount - 1 moves, which ends on the last row. For
            ' example, RowCount 5 and Index 7 makes four moves and lands on the fifth row.
            For i As Integer = 0 To RowCount - 2
                MoveNext()
            Next
        ElseIf Index <= 0 Then
            Rewind()
        Else
            Rewind()

            For i As Integer = 0 To Index - 1
                MoveNext()
            Next
        End If
    End Sub

#End Region	

#Region "Joins"
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                ' The proxy is registered with Query only when it is first created, so joins added
                ' later through this same object reach the query.
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#End Region	

#Region "Validação"
    Private Sub ValidaDados(objProvDescEmpInfo As ProvDescEmpInfo)
        Try
            ' The bare Throw rethrows the original exception with its stack intact, so callers see
            ' the ExceptionValoresInvalidos raised by ValidaDadosNotNull.
            ValidaDadosNotNull(objProvDescEmpInfo)
        Catch
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(CodEmp_PDEmp As Int16, CodProvDesc_PDEmp As Int16)
    End Sub

    Private Sub ValidaDadosNotNull(objProvDescEmpInfo As ProvDescEmpInfo)
        ' Every missing field is collected before throwing, so one exception reports all of them
        ' and not just the first.
        Dim strErrorColumns As String = ""
        Try
            If objProvDescEmpInfo.Descricao_PDEmp Is Nothing Then
                ' Each name carries a trailing comma. With Tipo and Irrf missing, the list becomes
                ' "Tipo_PDEmp,Irrf_PDEmp,".
                strErrorColumns += "Descricao_PDEmp" + ","
            End If
            If objProvDescEmpInfo.Tipo_PDEmp Is Nothing Then
                strErrorColumns += "Tipo_PDEmp" + ","
            End If
            If objProvDescEmpInfo.QtdeValor_PDEmp Is Nothing Then
                strErrorColumns += "QtdeValor_PDEmp" + ","
            End If
            If objProvDescEmpInfo.HoraExtraDSR_PDEmp Is Nothing Then
                strErrorColumns += "HoraExtraDSR_PDEmp" + ","
            End If
            If objProvDescEmpInfo.Irrf_PDEmp Is Nothing Then
                strErrorColumns += "Irrf_PDEmp" + ","
            End If
            If objProvDescEmpInfo.Inss_PDEmp Is Nothing Then
                strErrorColumns += "Inss_PDEmp" + ","
            End If
            If objProvDescEmpInfo.Fgts_PDEmp Is Nothing Then
                strErrorColumns += "Fgts_PDEmp" + ","
            End If
            If objProvDescEmpInfo.UsrCad_PDEmp Is Nothing Then
                strErrorColumns += "UsrCad_PDEmp" + ","
            End If
            ' DataCad is not tested against Nothing like the other fields. It counts as missing
            ' when it equals the value this literal converts to.
            If objProvDescEmpInfo.DataCad_PDEmp = CDate("#12:00:00 AM#") Then
                strErrorColumns += "DataCad_PDEmp" + ","
            End If
            ' An empty list means every checked field was present, and the method returns without
            ' throwing.
            If strErrorColumns <> "" Then
                Throw New ExceptionValoresInvalidos("", strErrorColumns)
            End If
        Catch
            Throw
        End Try
    End Sub
#End Region
End Class
