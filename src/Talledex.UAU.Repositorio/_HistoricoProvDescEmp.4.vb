' Persists one record type through an ADO command layer, checks required fields before saving, and
' gives string views of several columns in which an empty string stands for database NULL.
' CreateParameters fixes one parameter order that the insert and update commands both depend on.
' The insert lists every column except Num_PDEmp and then reads the new identity back into that
' parameter, which is appended last. Where, Aggregate and Joins are built on first access and
' cached on the instance. Item moves the row cursor by rewinding and then stepping forward.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Text

Partial Public MustInherit Class _HistoricoProvDescEmp
    Inherits SqlClientEntity

#Region "Private Methods"

    ''' <summary>
    ''' Runs the required-field check and rethrows whatever it raises with a bare Throw, so callers
    ''' get the original exception type and stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objHistoricoProvDescEmpInfo As HistoricoProvDescEmpInfo)
        Try
            Me.ValidaDadosNotNull(objHistoricoProvDescEmpInfo)
        Catch

            Throw
        End Try


    End Sub

    Private Sub ValidaDELETE(ByVal Num_PDEmp As Long)

    End Sub

    ''' <summary>
    ''' Collects the name of every required field that is missing and throws once, so one exception
    ''' reports all gaps. Eight fields are missing when they are Nothing; the two dates are missing
    ''' when they equal the value CDate gives for the midnight-only literal.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objHistoricoProvDescEmpInfo As HistoricoProvDescEmpInfo)
        ' Names are appended with a trailing comma; the text stays empty only when every check
        ' passes.
        Dim strNULL As String = ""

        Try
            If objHistoricoProvDescEmpInfo.Descricao_PDEmp Is Nothing Then
                strNULL += "Descricao_PDEmp,"
            End If

            If objHistoricoProvDescEmpInfo.Tipo_PDEmp Is Nothing Then
                strNULL += "Tipo_PDEmp,"
            End If

            If objHistoricoProvDescEmpInfo.QtdeValor_PDEmp Is Nothing Then
                strNULL += "QtdeValor_PDEmp,"
            End If

            If objHistoricoProvDescEmpInfo.HoraExtraDSR_PDEmp Is Nothing Then
                strNULL += "HoraExtraDSR_PDEmp,"
            End If

            If objHistoricoProvDescEmpInfo.Irrf_PDEmp Is Nothing Then
                strNULL += "Irrf_PDEmp,"
            End If

            If objHistoricoProvDescEmpInfo.Inss_PDEmp Is Nothing Then
                strNULL += "Inss_PDEmp,"
            End If

            If objHistoricoProvDescEmpInfo.Fgts_PDEmp Is Nothing Then
                strNULL += "Fgts_PDEmp,"
            End If

            If objHistoricoProvDescEmpInfo.UsrCad_PDEmp Is Nothing Then
                strNULL += "UsrCad_PDEmp,"
            End If

            ' A date cannot be tested with Is Nothing here, so a date still equal to the converted
            ' midnight literal is treated as not filled in.
            If objHistoricoProvDescEmpInfo.DataCad_PDEmp = CDate("#12:00:00 AM#") Then
                strNULL += "DataCad_PDEmp,"
            End If

            If objHistoricoProvDescEmpInfo.DataInicio_PDEmp = CDate("#12:00:00 AM#") Then
                strNULL += "DataInicio_PDEmp,"
            End If

            ' If Tipo_PDEmp and UsrCad_PDEmp are both Nothing, the exception gets an empty first
            ' argument and "Tipo_PDEmp,UsrCad_PDEmp," as its second, with the trailing comma kept.
            If strNULL <> "" Then
                Throw New ExceptionValoresInvalidos("", strNULL)
            End If
        Catch

            ' The bare Throw rethrows ExceptionValoresInvalidos, or any error from reading the
            ' fields, without wrapping it.
            Throw
        End Try
    End Sub

#End Region

#Region "Default Functions"
    ''' <summary>
    ''' Every s_ property below follows one pattern: a NULL column reads as String.Empty, writing
    ''' String.Empty sets the column to NULL, and any other text goes through a type-specific
    ''' converter into the typed property of the same name without the prefix.
    ''' </summary>
    Public Overridable Property s_CodIncFGTS_PDEmp() As String
        Get
            If IsColumnNull(HistoricoProvDescEmpInfo.ColumnNames.CodIncFGTS_PDEmp) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.CodIncFGTS_PDEmp, HistoricoProvDescEmpInfo.ColumnNames.CodIncFGTS_PDEmp))
        End Get
        Set(ByVal Value As String)
            ' Because an empty value means NULL, this string column can never be set to an empty
            ' string through this property, and a stored empty string reads back the same as NULL.
            If String.Empty = Value Then
                SetColumnNull(HistoricoProvDescEmpInfo.ColumnNames.CodIncFGTS_PDEmp)
            Else
                CodIncFGTS_PDEmp = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is held as a Byte. Non-empty text is converted by SetByteAsString before it is
    ''' assigned to ExtensaoDecisao_PDEmp.
    ''' </summary>
    Public Overridable Property s_ExtensaoDecisao_PDEmp() As String
        Get
            If IsColumnNull(HistoricoProvDescEmpInfo.ColumnNames.ExtensaoDecisao_PDEmp) Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(Me.fields.ExtensaoDecisao_PDEmp, HistoricoProvDescEmpInfo.ColumnNames.ExtensaoDecisao_PDEmp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(HistoricoProvDescEmpInfo.ColumnNames.ExtensaoDecisao_PDEmp)
            Else
                ExtensaoDecisao_PDEmp = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value is read and written as text through the DateTime helpers, so the text format
    ''' depends on GetDateTimeAsString and SetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_InicioValidade_PDEmp() As String
        Get
            If IsColumnNull(HistoricoProvDescEmpInfo.ColumnNames.InicioValidade_PDEmp) Then
                Return String.Empty
            End If
            Return Me.GetDateTimeAsString(Me.GetField(Me.fields.InicioValidade_PDEmp, HistoricoProvDescEmpInfo.ColumnNames.InicioValidade_PDEmp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(HistoricoProvDescEmpInfo.ColumnNames.InicioValidade_PDEmp)
            Else
                InicioValidade_PDEmp = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TerminoValidade_PDEmp() As String
        Get
            If IsColumnNull(HistoricoProvDescEmpInfo.ColumnNames.TerminoValidade_PDEmp) Then
                Return String.Empty
            End If
            Return Me.GetDateTimeAsString(Me.GetField(Me.fields.TerminoValidade_PDEmp, HistoricoProvDescEmpInfo.ColumnNames.TerminoValidade_PDEmp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(HistoricoProvDescEmpInfo.ColumnNames.TerminoValidade_PDEmp)
            Else
                TerminoValidade_PDEmp = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This Byte column, and the two DiasTrabDesc properties after it, follow the same NULL-or-byte
    ''' conversion as s_ExtensaoDecisao_PDEmp.
    ''' </summary>
    Public Overridable Property s_DiasTrabDescFolha_PDEmp() As String
        Get
            If IsColumnNull(HistoricoProvDescEmpInfo.ColumnNames.DiasTrabDescFolha_PDEmp) Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(Me.fields.DiasTrabDescFolha_PDEmp, HistoricoProvDescEmpInfo.ColumnNames.DiasTrabDescFolha_PDEmp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(HistoricoProvDescEmpInfo.ColumnNames.DiasTrabDescFolha_PDEmp)
            Else
                DiasTrabDescFolha_PDEmp = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DiasTrabDescAdiant_PDEmp() As String
        Get
            If IsColumnNull(HistoricoProvDescEmpInfo.ColumnNames.DiasTrabDescAdiant_PDEmp) Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(Me.fields.DiasTrabDescAdiant_PDEmp, HistoricoProvDescEmpInfo.ColumnNames.DiasTrabDescAdiant_PDEmp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(HistoricoProvDescEmpInfo.ColumnNames.DiasTrabDescAdiant_PDEmp)
            Else
                DiasTrabDescAdiant_PDEmp = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DiasTrabDescRescisao_PDEmp() As String
        Get
            If IsColumnNull(HistoricoProvDescEmpInfo.ColumnNames.DiasTrabDescRescisao_PDEmp) Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(Me.fields.DiasTrabDescRescisao_PDEmp, HistoricoProvDescEmpInfo.ColumnNames.DiasTrabDescRescisao_PDEmp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(HistoricoProvDescEmpInfo.ColumnNames.DiasTrabDescRescisao_PDEmp)
            Else
                DiasTrabDescRescisao_PDEmp = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapEstorno_PDEmp() As String
        Get
            If IsColumnNull(HistoricoProvDescEmpInfo.ColumnNames.CapEstorno_PDEmp) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.CapEstorno_PDEmp, HistoricoProvDescEmpInfo.ColumnNames.CapEstorno_PDEmp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(HistoricoProvDescEmpInfo.ColumnNames.CapEstorno_PDEmp)
            Else
                CapEstorno_PDEmp = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Observacao_PDEmp() As String
        Get
            If IsColumnNull(HistoricoProvDescEmpInfo.ColumnNames.Observacao_PDEmp) Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(Me.fields.Observacao_PDEmp, HistoricoProvDescEmpInfo.ColumnNames.Observacao_PDEmp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(HistoricoProvDescEmpInfo.ColumnNames.Observacao_PDEmp)
            Else
                Observacao_PDEmp = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DataInicio_PDEmp is one of the dates ValidaDadosNotNull requires. Clearing it here makes the
    ''' column NULL, while the typed value is what that check compares against the midnight literal.
    ''' </summary>
    Public Overridable Property s_DataInicio_PDEmp() As String
        Get
            If IsColumnNull(HistoricoProvDescEmpInfo.ColumnNames.DataInicio_PDEmp) Then
                Return String.Empty
            End If
            Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataInicio_PDEmp, HistoricoProvDescEmpInfo.ColumnNames.DataInicio_PDEmp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(HistoricoProvDescEmpInfo.ColumnNames.DataInicio_PDEmp)
            Else
                DataInicio_PDEmp = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataTermino_PDEmp() As String
        Get
            If IsColumnNull(HistoricoProvDescEmpInfo.ColumnNames.DataTermino_PDEmp) Then
                Return String.Empty
            End If
            Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataTermino_PDEmp, HistoricoProvDescEmpInfo.ColumnNames.DataTermino_PDEmp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(HistoricoProvDescEmpInfo.ColumnNames.DataTermino_PDEmp)
            Else
                DataTermino_PDEmp = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Acao_PDEmp() As String
        Get
            If IsColumnNull(HistoricoProvDescEmpInfo.ColumnNames.Acao_PDEmp) Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(Me.fields.Acao_PDEmp, HistoricoProvDescEmpInfo.ColumnNames.Acao_PDEmp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(HistoricoProvDescEmpInfo.ColumnNames.Acao_PDEmp)
            Else
                Acao_PDEmp = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' CodEvento_PDEmp is held as a Long, so the text is converted with the Long helpers.
    ''' </summary>
    Public Overridable Property s_CodEvento_PDEmp() As String
        Get
            If IsColumnNull(HistoricoProvDescEmpInfo.ColumnNames.CodEvento_PDEmp) Then
                Return String.Empty
            End If
            Return Me.GetLongAsString(Me.GetField(Me.fields.CodEvento_PDEmp, HistoricoProvDescEmpInfo.ColumnNames.CodEvento_PDEmp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(HistoricoProvDescEmpInfo.ColumnNames.CodEvento_PDEmp)
            Else
                CodEvento_PDEmp = Me.SetLongAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Alocacao_PDEmp() As String
        Get
            If IsColumnNull(HistoricoProvDescEmpInfo.ColumnNames.Alocacao_PDEmp) Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(Me.fields.Alocacao_PDEmp, HistoricoProvDescEmpInfo.ColumnNames.Alocacao_PDEmp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(HistoricoProvDescEmpInfo.ColumnNames.Alocacao_PDEmp)
            Else
                Alocacao_PDEmp = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AlocacaoDiasTrabDesc_PDEmp() As String
        Get
            If IsColumnNull(HistoricoProvDescEmpInfo.ColumnNames.AlocacaoDiasTrabDesc_PDEmp) Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(Me.fields.AlocacaoDiasTrabDesc_PDEmp, HistoricoProvDescEmpInfo.ColumnNames.AlocacaoDiasTrabDesc_PDEmp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(HistoricoProvDescEmpInfo.ColumnNames.AlocacaoDiasTrabDesc_PDEmp)
            Else
                AlocacaoDiasTrabDesc_PDEmp = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' TipoHistorico_PDEmp is held as a Boolean. Its text form comes from GetBooleanAsString, and
    ''' SetBooleanAsString parses it back.
    ''' </summary>
    Public Overridable Property s_TipoHistorico_PDEmp() As String
        Get
            If IsColumnNull(HistoricoProvDescEmpInfo.ColumnNames.TipoHistorico_PDEmp) Then
                Return String.Empty
            End If
            Return Me.GetBooleanAsString(Me.GetField(Me.fields.TipoHistorico_PDEmp, HistoricoProvDescEmpInfo.ColumnNames.TipoHistorico_PDEmp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(HistoricoProvDescEmpInfo.ColumnNames.TipoHistorico_PDEmp)
            Else
                TipoHistorico_PDEmp = Me.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' IncImp_PDEmp is held as an Integer and converted with the Integer helpers.
    ''' </summary>
    Public Overridable Property s_IncImp_PDEmp() As String
        Get
            If IsColumnNull(HistoricoProvDescEmpInfo.ColumnNames.IncImp_PDEmp) Then
                Return String.Empty
            End If
            Return Me.GetIntegerAsString(Me.GetField(Me.fields.IncImp_PDEmp, HistoricoProvDescEmpInfo.ColumnNames.IncImp_PDEmp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(HistoricoProvDescEmpInfo.ColumnNames.IncImp_PDEmp)
            Else
                IncImp_PDEmp = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "where clause"
    ''' <summary>
    ''' The clause is created the first time it is read, bound to this entity, and that same
    ''' instance is returned on every later read.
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

#Region "aggregate clause"
    ''' <summary>
    ''' The aggregate clause is created once, like Where, and cached in _aggregateClause.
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

#Region "insert, update, delete methods"
    ''' <summary>
    ''' Creates a new instance of the Command Type object for the Insert command.
    ''' </summary>
    ''' <returns></returns>
    Protected Overrides Function GetInsertCommand() As Command
        ' Builds the INSERT text from the parameter collection itself, so the column list always
        ' matches the parameters CreateParameters appends.
        Dim ins As Command = New CommandClass
        Dim sqlbInsert As StringBuilder = New StringBuilder
        Dim sqlbValues As StringBuilder = New StringBuilder

        ins.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(ins)
        Dim itemP As Parameter
        ' Each parameter except the identity contributes a bracketed column name and a "?"
        ' placeholder. ADO binds "?" by position, so the column order, the placeholder order and
        ' the parameter order must stay the same.
        For Each itemP In ins.Parameters
            If itemP.Name <> Parameters.Num_PDEmp.Name Then
                sqlbInsert.Append("[")
                ' The column name is the parameter name with every "@" removed, so "@Tipo_PDEmp"
                ' becomes [Tipo_PDEmp].
                sqlbInsert.Append(itemP.Name.Replace("@", ""))
                sqlbInsert.Append("],")

                sqlbValues.Append("?,")
            End If
        Next

        Dim p As Parameter = New ParameterClass
        ' Num_PDEmp is the last parameter appended, so the final "?" in the SELECT after the
        ' VALUES list binds to it. Marking it as output returns the SCOPE_IDENTITY value to the
        ' caller.
        ins.Parameters(Parameters.Num_PDEmp.Name).Direction = ParameterDirectionEnum.adParamOutput
        ' Both builders end with a trailing comma, and ToString(0, Length - 1) drops it. For
        ' example, "[A],[B]," becomes "[A],[B]" and "?,?," becomes "?,?".
        ins.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, sqlbInsert.ToString(0, sqlbInsert.Length - 1), sqlbValues.ToString(0, sqlbValues.Length - 1), "?")

        Return ins
    End Function

    ''' <summary>
    ''' Creates a new instance of the Command Type object for the Update command.
    ''' </summary>
    ''' <returns></returns>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The update uses the same parameter set, and GetSQLUpdate builds the SQL text from that
        ' collection, so any parameter added to CreateParameters reaches the update as well.
        CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function
    ''' <summary>
    ''' Creates a new instance of the Command Type object for the Delete command.
    ''' </summary>
    ''' <returns></returns>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sb As StringBuilder = New StringBuilder
        Dim del As Command = New CommandClass

        del.CommandType = CommandTypeEnum.adCmdText

        ' The delete needs only the key, so Num_PDEmp is its single parameter.
        del.Parameters.Append(Parameters.Num_PDEmp)
        ' Whatever text CriaDeclaracaoParametros builds for the parameter comes first, and the
        ' DELETE statement is appended after it in the same command text.
        del.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(del)
        ' The WHERE condition comes from GetWherePrimaryKey, which this class backs through
        ' GetPrimaryKeyFields.
        del.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return del
    End Function

    ''' <summary>
    ''' The order of these appends is the positional binding order for the insert and update
    ''' commands. Num_PDEmp must stay last, because the insert binds it to the trailing SELECT
    ''' placeholder.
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
        cmd.Parameters.Append(Parameters.Anexos_PDEmp)
        cmd.Parameters.Append(Parameters.Salario_PDEmp)
        cmd.Parameters.Append(Parameters.Natureza_PDEmp)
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
        cmd.Parameters.Append(Parameters.DataInicio_PDEmp)
        cmd.Parameters.Append(Parameters.DataTermino_PDEmp)
        cmd.Parameters.Append(Parameters.Acao_PDEmp)
        cmd.Parameters.Append(Parameters.CodEvento_PDEmp)
        cmd.Parameters.Append(Parameters.Alocacao_PDEmp)
        cmd.Parameters.Append(Parameters.AlocacaoDiasTrabDesc_PDEmp)
        cmd.Parameters.Append(Parameters.TipoHistorico_PDEmp)
        cmd.Parameters.Append(Parameters.IncImp_PDEmp)
        cmd.Parameters.Append(Parameters.Num_PDEmp)
    End Sub

#End Region

#Region "Additional methods"
    ''' <summary>
    ''' Returns the array of fields that belong to the Primary Key.
    ''' </summary>
    ''' <returns>Array string with Primary Keys field names.</returns>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The key has exactly one column, so a record is identified by Num_PDEmp alone, and that
        ' is the column the delete filters on.
        Return New String() {"Num_PDEmp"}
    End Function

    Protected Overrides Function GetIdentityField() As String
        ' The identity column is also the key column, and the insert leaves it out of the column
        ' list and reads it back as an output parameter.
        Return "Num_PDEmp"
    End Function

    ''' <summary>
    ''' Puts the cursor on the zero-based row Index, clamping out-of-range values to the first or
    ''' the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An Index at or past RowCount steps RowCount - 1 times, which leaves the cursor on
        ' the last row.
        If Index >= Me.RowCount Then
            Me.Rewind()

            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next

            Return
        ElseIf Index <= 0 Then
            Me.Rewind()
            Return
        End If

        ' Rewinding first makes the final position independent of where the cursor was before the
        ' call.
        Me.Rewind()

        ' The loop runs Index times. For example, Index 3 calls MoveNext three times (i = 0, 1, 2)
        ' and lands on the fourth row.
        For i As Integer = 0 To (Index - 1)
            Me.MoveNext()
        Next

        Return
    End Sub
#End Region

#Region "Query Methods"

    ''' <summary>
    ''' The first read creates the proxy and registers it with the base query through SetJoins.
    ''' Later reads return the cached instance and do not register it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' The proxy is passed to SetJoins as the ListJoinsParameter type through CType, so
                ' it must stay convertible to that type.
                MyBase.Query.SetJoins(CType(_joins, Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter))
            End If

            Return _joins
        End Get
    End Property

#End Region

End Class
