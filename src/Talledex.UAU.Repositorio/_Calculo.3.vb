' Gives a calculation row string-typed views of its nullable number, text, date and byte columns,
' builds the ADO insert, update and delete commands for the row, and checks that required dates
' are filled in. CreateParameters appends one parameter per column in a fixed order.
' GetInsertCommand turns those parameter names into the column list and positional placeholders,
' and GetUpdateCommand passes the same list to GetSQLUpdate. The delete command carries only the
' two key parameters. Where, Aggregate and Joins each create their helper on first access and
' return that same object afterwards. ValidaDados delegates to ValidaDadosNotNull, which gathers
' every missing date name and then throws once.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports Microsoft.VisualBasic

Imports System.Text

Partial Public MustInherit Class _Calculo
    Inherits SqlClientEntity

#Region "Propriedades ValProvRemuneracao_Cal"
    ''' <summary>
    ''' Every s_ property below follows this pattern. The getter returns an empty string for a null
    ''' column, and otherwise formats the typed value with the matching Get...AsString helper. The
    ''' setter turns an empty string into a column null, and otherwise parses the text with the
    ''' matching Set...AsString helper and assigns it through the typed property, so that property's
    ''' own setter logic still runs. This property uses the Double pair of helpers.
    ''' </summary>
    Public Overridable Property s_ValProvRemuneracao_Cal() As String
        Get
            ' The null check comes first, so the formatting helper is never given a null column
            ' value to convert.
            If IsColumnNull("ValProvRemuneracao_Cal") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(Me.GetField(fields.ValProvRemuneracao_Cal, "ValProvRemuneracao_Cal"))
        End Get
        Set(ByVal value As String)
            ' In Visual Basic, comparing with = treats Nothing as equal to String.Empty, so
            ' assigning Nothing also makes the column null. Only text that is not empty reaches
            ' the parser.
            If value = String.Empty Then
                SetColumnNull("ValProvRemuneracao_Cal")
            Else
                ' Assigning through ValProvRemuneracao_Cal rather than writing the field directly
                ' keeps any behaviour of the typed setter in this path.
                ValProvRemuneracao_Cal = SetDoubleAsString(value)
            End If
        End Set
    End Property
#End Region
#Region "Propriedades ValDescRemuneracao_Cal"
    Public Overridable Property s_ValDescRemuneracao_Cal() As String
        Get
            If IsColumnNull("ValDescRemuneracao_Cal") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(Me.GetField(fields.ValDescRemuneracao_Cal, "ValDescRemuneracao_Cal"))
        End Get
        Set(ByVal value As String)
            If value = String.Empty Then
                SetColumnNull("ValDescRemuneracao_Cal")
            Else
                ValDescRemuneracao_Cal = SetDoubleAsString(value)
            End If
        End Set
    End Property
#End Region
#Region "Propriedades ValFgtsD_Cal"
    Public Overridable Property s_ValFgtsD_Cal() As String
        Get
            If IsColumnNull("ValFgtsD_Cal") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(Me.GetField(fields.ValFgtsD_Cal, "ValFgtsD_Cal"))
        End Get
        Set(ByVal value As String)
            If value = String.Empty Then
                SetColumnNull("ValFgtsD_Cal")
            Else
                ValFgtsD_Cal = SetDoubleAsString(value)
            End If
        End Set
    End Property
#End Region
#Region "Propriedades CAP_Cal"
    ''' <summary>
    ''' CAP_Cal uses the String helpers instead of the Double ones, but its null handling is the
    ''' same as the numeric properties.
    ''' </summary>
    Public Overridable Property s_CAP_Cal() As String
        Get
            If IsColumnNull("CAP_Cal") Then
                Return String.Empty
            End If
            Return GetStringAsString(Me.GetField(fields.CAP_Cal, "CAP_Cal"))
        End Get
        Set(ByVal value As String)
            If value = String.Empty Then
                SetColumnNull("CAP_Cal")
            Else
                CAP_Cal = SetStringAsString(value)
            End If
        End Set
    End Property
#End Region
#Region "Propriedades DataPrevistaPgto_Cal"
    ''' <summary>
    ''' DataPrevistaPgto_Cal uses the DateTime helpers. An empty string stores a null, so a
    ''' non-empty date string must be given to avoid a null.
    ''' </summary>
    Public Overridable Property s_DataPrevistaPgto_Cal() As String
        Get
            If IsColumnNull("DataPrevistaPgto_Cal") Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(Me.GetField(fields.DataPrevistaPgto_Cal, "DataPrevistaPgto_Cal"))
        End Get
        Set(ByVal value As String)
            If value = String.Empty Then
                SetColumnNull("DataPrevistaPgto_Cal")
            Else
                DataPrevistaPgto_Cal = SetDateTimeAsString(value)
            End If
        End Set
    End Property
#End Region
#Region "Propriedades ValSalBase_Cal"
    Public Overridable Property s_ValSalBase_Cal() As String
        Get
            If IsColumnNull("ValSalBase_Cal") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(Me.GetField(fields.ValSalBase_Cal, "ValSalBase_Cal"))
        End Get
        Set(ByVal value As String)
            If value = String.Empty Then
                SetColumnNull("ValSalBase_Cal")
            Else
                ValSalBase_Cal = SetDoubleAsString(value)
            End If
        End Set
    End Property
#End Region
#Region "Propriedades CodCargo_Cal"
    ''' <summary>
    ''' CodCargo_Cal is a text column, so it uses the String helper pair.
    ''' </summary>
    Public Overridable Property s_CodCargo_Cal() As String
        Get
            If IsColumnNull("CodCargo_Cal") Then
                Return String.Empty
            End If
            Return GetStringAsString(Me.GetField(fields.CodCargo_Cal, "CodCargo_Cal"))
        End Get
        Set(ByVal value As String)
            If value = String.Empty Then
                SetColumnNull("CodCargo_Cal")
            Else
                CodCargo_Cal = SetStringAsString(value)
            End If
        End Set
    End Property
#End Region
#Region "Propriedades CodDep_Cal"
    Public Overridable Property s_CodDep_Cal() As String
        Get
            If IsColumnNull("CodDep_Cal") Then
                Return String.Empty
            End If
            Return GetStringAsString(Me.GetField(fields.CodDep_Cal, "CodDep_Cal"))
        End Get
        Set(ByVal value As String)
            If value = String.Empty Then
                SetColumnNull("CodDep_Cal")
            Else
                CodDep_Cal = SetStringAsString(value)
            End If
        End Set
    End Property
#End Region
#Region "Propriedades Reintegrado_Cal"
    ''' <summary>
    ''' Reintegrado_Cal uses the Byte helper pair, matching its TinyInt parameter in
    ''' CreateParameters.
    ''' </summary>
    Public Overridable Property s_Reintegrado_Cal() As String
        Get
            If IsColumnNull("Reintegrado_Cal") Then
                Return String.Empty
            End If
            Return GetByteAsString(Me.GetField(fields.Reintegrado_Cal, "Reintegrado_Cal"))
        End Get
        Set(ByVal value As String)
            If value = String.Empty Then
                SetColumnNull("Reintegrado_Cal")
            Else
                Reintegrado_Cal = SetByteAsString(value)
            End If
        End Set
    End Property
#End Region
#Region "Propriedades BaseBrutaIRRF_Cal"
    ''' <summary>
    ''' BaseBrutaIRRF_Cal and the IRRF properties after it use the Double pair, except
    ''' IndicaCalculoIRRF_Cal, which uses Byte.
    ''' </summary>
    Public Overridable Property s_BaseBrutaIRRF_Cal() As String
        Get
            If IsColumnNull("BaseBrutaIRRF_Cal") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(Me.GetField(fields.BaseBrutaIRRF_Cal, "BaseBrutaIRRF_Cal"))
        End Get
        Set(ByVal value As String)
            If value = String.Empty Then
                SetColumnNull("BaseBrutaIRRF_Cal")
            Else
                BaseBrutaIRRF_Cal = SetDoubleAsString(value)
            End If
        End Set
    End Property
#End Region
#Region "Propriedades VlrDedIRRFPensao_Cal"
    Public Overridable Property s_VlrDedIRRFPensao_Cal() As String
        Get
            If IsColumnNull("VlrDedIRRFPensao_Cal") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(Me.GetField(fields.VlrDedIRRFPensao_Cal, "VlrDedIRRFPensao_Cal"))
        End Get
        Set(ByVal value As String)
            If value = String.Empty Then
                SetColumnNull("VlrDedIRRFPensao_Cal")
            Else
                VlrDedIRRFPensao_Cal = SetDoubleAsString(value)
            End If
        End Set
    End Property
#End Region
#Region "Propriedades IndicaCalculoIRRF_Cal"
    ''' <summary>
    ''' IndicaCalculoIRRF_Cal is read and written through the Byte helpers, matching its TinyInt
    ''' parameter.
    ''' </summary>
    Public Overridable Property s_IndicaCalculoIRRF_Cal() As String
        Get
            If IsColumnNull("IndicaCalculoIRRF_Cal") Then
                Return String.Empty
            End If
            Return GetByteAsString(Me.GetField(fields.IndicaCalculoIRRF_Cal, "IndicaCalculoIRRF_Cal"))
        End Get
        Set(ByVal value As String)
            If value = String.Empty Then
                SetColumnNull("IndicaCalculoIRRF_Cal")
            Else
                IndicaCalculoIRRF_Cal = SetByteAsString(value)
            End If
        End Set
    End Property
#End Region
#Region "Propriedades BaseBrutaIRRFDifFerias_Cal"
    Public Overridable Property s_BaseBrutaIRRFDifFerias_Cal() As String
        Get
            If IsColumnNull("BaseBrutaIRRFDifFerias_Cal") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(Me.GetField(fields.BaseBrutaIRRFDifFerias_Cal, "BaseBrutaIRRFDifFerias_Cal"))
        End Get
        Set(ByVal value As String)
            If value = String.Empty Then
                SetColumnNull("BaseBrutaIRRFDifFerias_Cal")
            Else
                BaseBrutaIRRFDifFerias_Cal = SetDoubleAsString(value)
            End If
        End Set
    End Property
#End Region
#Region "Propriedades VlrDedIRRFPensaoDifFerias_Cal"
    Public Overridable Property s_VlrDedIRRFPensaoDifFerias_Cal() As String
        Get
            If IsColumnNull("VlrDedIRRFPensaoDifFerias_Cal") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(Me.GetField(fields.VlrDedIRRFPensaoDifFerias_Cal, "VlrDedIRRFPensaoDifFerias_Cal"))
        End Get
        Set(ByVal value As String)
            If value = String.Empty Then
                SetColumnNull("VlrDedIRRFPensaoDifFerias_Cal")
            Else
                VlrDedIRRFPensaoDifFerias_Cal = SetDoubleAsString(value)
            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' The clause is created once and cached in _whereClause, so repeated reads of Where return the
    ''' same object. Conditions added through it build up on that one instance.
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
    ''' Aggregate is cached the same way as Where, in _aggregateClause, so every read shares one
    ''' AggregateClause built with this entity.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If (_aggregateClause Is Nothing) Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Protected Overrides Function GetInsertCommand() As Command

        Dim command As Command = New Command
        Dim paramSetINSERT As New System.Text.StringBuilder
        Dim paramSetValues As New System.Text.StringBuilder
        command.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(command)
        For Each parameter As Parameter In command.Parameters
            paramSetINSERT.Append("[")
            ' Each parameter name has its "@" removed to give the column name. The code therefore
            ' relies on each parameter being named after its column.
            paramSetINSERT.Append(parameter.Name.Replace("@", ""))
            paramSetINSERT.Append("],")
            paramSetValues.Append("?,")
        Next

        ' ToString(0, Length - 1) removes the trailing comma from both builders. The parameter
        ' list here is never empty, so the length passed is never negative.
        command.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, paramSetINSERT.ToString(0, paramSetINSERT.Length - 1), paramSetValues.ToString(0, paramSetValues.Length - 1))

        Return command
    End Function

    ''' <summary>
    ''' Update reuses the full parameter list from CreateParameters, and GetSQLUpdate builds the
    ''' statement text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim command As Command = New Command
        command.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(command)
        command.CommandText = GetSQLUpdate(command.Parameters)

        Return command
    End Function

    ''' <summary>
    ''' Delete carries only the two key parameters, DataFolha_Cal first and then NumCapRH_Cal. This
    ''' is the same order GetPrimaryKeyFields returns.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim pk As New StringBuilder()
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' @"DataFolha_Cal" DateTime
        cmd.Parameters.Append(_Calculo.Parameters.DataFolha_Cal)
        ' @"NumCapRH_Cal" Int
        cmd.Parameters.Append(_Calculo.Parameters.NumCapRH_Cal)
        ' The parameter declaration text goes first, and the DELETE is appended after it with &=,
        ' so the declarations come before the statement in one command text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' The order of these appends decides the column order of the INSERT statement and the
    ''' parameter order for update. Adding a column here adds it to both commands at once.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        ' @"NumCapRH_Cal" Int
        cmd.Parameters.Append(_Calculo.Parameters.NumCapRH_Cal)
        ' @"DataFolha_Cal" DateTime
        cmd.Parameters.Append(_Calculo.Parameters.DataFolha_Cal)
        ' @"NumFunc_Cal" Int
        cmd.Parameters.Append(_Calculo.Parameters.NumFunc_Cal)
        ' @"QtdeHora_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.QtdeHora_Cal)
        ' @"ValProvento_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.ValProvento_Cal)
        ' @"ValDesconto_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.ValDesconto_Cal)
        ' @"ValLiquido_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.ValLiquido_Cal)
        ' @"ValFgts_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.ValFgts_Cal)
        ' @"ValTribFgts_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.ValTribFgts_Cal)
        ' @"ValTribInss_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.ValTribInss_Cal)
        ' @"ValTribIrrf_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.ValTribIrrf_Cal)
        ' @"ValTribIrrfF_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.ValTribIrrfF_Cal)
        ' @"ValTribInssF_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.ValTribInssF_Cal)
        ' @"ValTribInssD_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.ValTribInssD_Cal)
        ' @"ValTribIrrfD_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.ValTribIrrfD_Cal)
        ' @"ValTribFgtsD_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.ValTribFgtsD_Cal)
        ' @"CodSitF_Cal" Varchar
        cmd.Parameters.Append(_Calculo.Parameters.CodSitF_Cal)
        ' @"NumCotaSalFam_Cal" TinyInt
        cmd.Parameters.Append(_Calculo.Parameters.NumCotaSalFam_Cal)
        ' @"NumFalta_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.NumFalta_Cal)
        ' @"PorcAliqIrrf_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.PorcAliqIrrf_Cal)
        ' @"ValDepIrrf_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.ValDepIrrf_Cal)
        ' @"ValDespMedIrrf_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.ValDespMedIrrf_Cal)
        ' @"QtdeHExtra_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.QtdeHExtra_Cal)
        ' @"ValRemuneracao_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.ValRemuneracao_Cal)
        ' @"UsrCad_Cal" Varchar
        cmd.Parameters.Append(_Calculo.Parameters.UsrCad_Cal)
        ' @"DataCad_Cal" DateTime
        cmd.Parameters.Append(_Calculo.Parameters.DataCad_Cal)
        ' @"Empresa_Cal" SmallInt
        cmd.Parameters.Append(_Calculo.Parameters.Empresa_Cal)
        ' @"Obra_Cal" Varchar
        cmd.Parameters.Append(_Calculo.Parameters.Obra_Cal)
        ' @"ValBruto_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.ValBruto_Cal)
        ' @"CEIObra_Cal" Varchar
        cmd.Parameters.Append(_Calculo.Parameters.CEIObra_Cal)
        ' @"QtdeRemuneracao_Cal" SmallInt
        cmd.Parameters.Append(_Calculo.Parameters.QtdeRemuneracao_Cal)
        ' @"PorcAliqInss_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.PorcAliqInss_Cal)
        ' @"NumProc_Cal" Int
        cmd.Parameters.Append(_Calculo.Parameters.NumProc_Cal)
        ' @"LancManual_Cal" Bit
        cmd.Parameters.Append(_Calculo.Parameters.LancManual_Cal)
        ' @"EmpresaProc_Cal" SmallInt
        cmd.Parameters.Append(_Calculo.Parameters.EmpresaProc_Cal)
        ' @"ObraProc_Cal" Varchar
        cmd.Parameters.Append(_Calculo.Parameters.ObraProc_Cal)
        ' @"DataPgto_Cal" DateTime
        cmd.Parameters.Append(_Calculo.Parameters.DataPgto_Cal)
        ' @"ValProvRemuneracao_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.ValProvRemuneracao_Cal)
        ' @"ValDescRemuneracao_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.ValDescRemuneracao_Cal)
        ' @"ValFgtsD_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.ValFgtsD_Cal)
        ' @"CAP_Cal" Varchar
        cmd.Parameters.Append(_Calculo.Parameters.CAP_Cal)
        ' @"DataPrevistaPgto_Cal" DateTime
        cmd.Parameters.Append(_Calculo.Parameters.DataPrevistaPgto_Cal)
        ' @"ValSalBase_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.ValSalBase_Cal)
        ' @"CodCargo_Cal" Varchar
        cmd.Parameters.Append(_Calculo.Parameters.CodCargo_Cal)
        ' @"CodDep_Cal" Varchar
        cmd.Parameters.Append(_Calculo.Parameters.CodDep_Cal)
        ' @"Reintegrado_Cal" TinyInt
        cmd.Parameters.Append(_Calculo.Parameters.Reintegrado_Cal)
        ' @"BaseBrutaIRRF_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.BaseBrutaIRRF_Cal)
        ' @"VlrDedIRRFPensao_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.VlrDedIRRFPensao_Cal)
        ' @"IndicaCalculoIRRF_Cal" TinyInt
        cmd.Parameters.Append(_Calculo.Parameters.IndicaCalculoIRRF_Cal)
        ' @"BaseBrutaIRRFDifFerias_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.BaseBrutaIRRFDifFerias_Cal)
        ' @"VlrDedIRRFPensaoDifFerias_Cal" Float
        cmd.Parameters.Append(_Calculo.Parameters.VlrDedIRRFPensaoDifFerias_Cal)
    End Sub

    ''' <summary>
    ''' The key is DataFolha_Cal together with NumCapRH_Cal, listed in the same order as the delete
    ''' parameters.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return (New String() {"DataFolha_Cal", "NumCapRH_Cal"})
    End Function

#Region "Implementação do Método IEntity.Item(Integer)"
    ''' <summary>
    ''' Item moves the cursor to a zero-based row by rewinding and then calling MoveNext once per
    ''' step. For example, with RowCount 5 and Index 3, the loop runs for intIndex 0 to 2, makes
    ''' three moves, and lands on the fourth row. With RowCount 0 and Index 0, the first branch
    ''' rewinds and the loop from 0 To -2 runs no moves.
    ''' </summary>
    Public Shadows Sub Item(ByVal Index As Integer)
        Dim intIndex As Integer

        ' Any index at or past RowCount advances RowCount - 1 times from the start, the
        ' same as stepping from the first row to the last.
        If Index >= RowCount Then
            Rewind()
            For intIndex = 0 To RowCount - 2
                MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' A zero or negative index only rewinds, which leaves the cursor on the first row. For
            ' example, Index -2 gives the same result as Index 0.
            Rewind()
        Else
            ' Every branch rewinds first, so the result depends only on Index and not on where the
            ' cursor was before.
            Rewind()
            For intIndex = 0 To Index - 1
                MoveNext()
            Next
        End If
    End Sub
#End Region

    ''' <summary>
    ''' On first access the proxy is created and registered with Query through SetJoins. Later reads
    ''' return the same proxy without registering it again, so joins added through it stay attached
    ''' to this query.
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

#Region "Validação de Dados"

    ''' <summary>
    ''' ValidaDados currently only runs the not-null check. The plain Throw in the catch rethrows
    ''' the same exception object, so callers receive the ExceptionValoresInvalidos from
    ''' ValidaDadosNotNull unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCalculoInfo As CalculoInfo)
        Try
            ValidaDadosNotNull(objCalculoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal DataFolha_Cal As Date, ByVal NumCapRH_Cal As Integer)
    End Sub

    ''' <summary>
    ''' Both date checks run before anything is thrown, so one exception reports every missing
    ''' field. If both dates are unset, the second argument is
    ''' "DataFolha_Cal,DataPrevistaPgto_Cal,", including the trailing comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCalculoInfo As CalculoInfo)
        Dim strMensagemErro As String = ""
        Try
            ' A date equal to the literal compared here is treated as not filled in, and its field
            ' name is added to the message.
            If objCalculoInfo.DataFolha_Cal = "#12:00:00 AM#" Then
                strMensagemErro = strMensagemErro & "DataFolha_Cal,"
            End If
            If objCalculoInfo.DataPrevistaPgto_Cal = "#12:00:00 AM#" Then
                strMensagemErro = strMensagemErro & "DataPrevistaPgto_Cal,"
            End If
            ' The exception is thrown only when at least one field name was collected. Otherwise
            ' the method returns normally.
            If strMensagemErro <> "" Then
                Throw New ExceptionValoresInvalidos("", strMensagemErro)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
