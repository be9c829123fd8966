' Exposes the order-purchase columns as string properties that treat a database null as an empty
' string. Each getter checks IsColumnNull before converting the stored value to text, and each
' setter turns empty input back into a null. The helper region lazily creates query helpers
' (where, aggregate and joins) and builds the ADO insert, update and delete commands.
' CreateParameters sets the one parameter list, and its order, that both insert and update use.
' The compound region checks that Obra_Ocp on an OrdemCompraInfo is not Nothing and raises
' ExceptionValoresInvalidos if it is.
Imports UAUADODB

Partial Public MustInherit Class _OrdemCompra
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Every s_ property below follows this pattern. A null column reads as String.Empty, and any
    ''' other value goes through GetField with the fields entry and the column name, then through a
    ''' type-specific AsString helper. Writing reverses this: empty text nulls the column, and other
    ''' text is parsed by the matching SetXxxAsString helper into the typed property. So reading a
    ''' null column and writing the result back leaves it null.
    ''' </summary>
    Public Overridable Property s_EndEntr_Ocp() As String
        Get
            ' The null test runs first, so a null column returns String.Empty without reaching the
            ' conversion helper.
            If IsColumnNull("EndEntr_Ocp") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.EndEntr_Ocp, "EndEntr_Ocp"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also makes the column null rather than storing an empty value.
            If String.Empty = Value Then
                SetColumnNull("EndEntr_Ocp")
            Else
                ' Only non-empty text gets here. The parsed result goes through the typed
                ' EndEntr_Ocp property, not straight into the column, so any logic in that
                ' property still runs.
                EndEntr_Ocp = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Contato_Ocp() As String
        Get
            If IsColumnNull("Contato_Ocp") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Contato_Ocp, "Contato_Ocp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Contato_Ocp")
            Else
                Contato_Ocp = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Tipo_Ocp is read and written through the byte helpers. The text must be something
    ''' SetByteAsString accepts as a byte, and the result depends on that helper.
    ''' </summary>
    Public Overridable Property s_Tipo_Ocp() As String
        Get
            If IsColumnNull("Tipo_Ocp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.Tipo_Ocp, "Tipo_Ocp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Tipo_Ocp")
            Else
                Tipo_Ocp = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' EmpPaga_Ocp uses the integer helpers in both directions, so the text must be numeric for
    ''' SetIntegerAsString to produce a value.
    ''' </summary>
    Public Overridable Property s_EmpPaga_Ocp() As String
        Get
            If IsColumnNull("EmpPaga_Ocp") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.EmpPaga_Ocp, "EmpPaga_Ocp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("EmpPaga_Ocp")
            Else
                EmpPaga_Ocp = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpFatura_Ocp() As String
        Get
            If IsColumnNull("EmpFatura_Ocp") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.EmpFatura_Ocp, "EmpFatura_Ocp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("EmpFatura_Ocp")
            Else
                EmpFatura_Ocp = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Desc_Ocp goes through the double helpers. GetDoubleAsString and SetDoubleAsString decide how
    ''' decimals are formatted and parsed, so callers should send back text in the form the getter
    ''' produced.
    ''' </summary>
    Public Overridable Property s_Desc_Ocp() As String
        Get
            If IsColumnNull("Desc_Ocp") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.Desc_Ocp, "Desc_Ocp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Desc_Ocp")
            Else
                Desc_Ocp = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoPgto_Ocp() As String
        Get
            If IsColumnNull("TipoPgto_Ocp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.TipoPgto_Ocp, "TipoPgto_Ocp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipoPgto_Ocp")
            Else
                TipoPgto_Ocp = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' TemFrete_Ocp is stored through the integer helpers, not as a boolean, so flag values come
    ''' and go as numeric text.
    ''' </summary>
    Public Overridable Property s_TemFrete_Ocp() As String
        Get
            If IsColumnNull("TemFrete_Ocp") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.TemFrete_Ocp, "TemFrete_Ocp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TemFrete_Ocp")
            Else
                TemFrete_Ocp = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoEndPag_Ocp() As String
        Get
            If IsColumnNull("TipoEndPag_Ocp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.TipoEndPag_Ocp, "TipoEndPag_Ocp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipoEndPag_Ocp")
            Else
                TipoEndPag_Ocp = SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoEndEntr_Ocp() As String
        Get
            If IsColumnNull("TipoEndEntr_Ocp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.TipoEndEntr_Ocp, "TipoEndEntr_Ocp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipoEndEntr_Ocp")
            Else
                TipoEndEntr_Ocp = SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCot_Ocp() As String
        Get
            If IsColumnNull("NumCot_Ocp") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.NumCot_Ocp, "NumCot_Ocp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumCot_Ocp")
            Else
                NumCot_Ocp = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Origem_Ocp() As String
        Get
            If IsColumnNull("Origem_Ocp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.Origem_Ocp, "Origem_Ocp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Origem_Ocp")
            Else
                Origem_Ocp = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Obs_Ocp, like the other string columns, passes the text through the string helpers unchanged
    ''' apart from whatever those helpers apply.
    ''' </summary>
    Public Overridable Property s_Obs_Ocp() As String
        Get
            If IsColumnNull("Obs_Ocp") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Obs_Ocp, "Obs_Ocp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Obs_Ocp")
            Else
                Obs_Ocp = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TransfCusto_Ocp() As String
        Get
            If IsColumnNull("TransfCusto_Ocp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.TransfCusto_Ocp, "TransfCusto_Ocp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TransfCusto_Ocp")
            Else
                TransfCusto_Ocp = SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_Ocp() As String
        Get
            If IsColumnNull("Anexos_Ocp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.Anexos_Ocp, "Anexos_Ocp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Anexos_Ocp")
            Else
                Anexos_Ocp = SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CasaDecQtde_Ocp() As String
        Get
            If IsColumnNull("CasaDecQtde_Ocp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.CasaDecQtde_Ocp, "CasaDecQtde_Ocp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CasaDecQtde_Ocp")
            Else
                CasaDecQtde_Ocp = SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CasaDecPreco_Ocp() As String
        Get
            If IsColumnNull("CasaDecPreco_Ocp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.CasaDecPreco_Ocp, "CasaDecPreco_Ocp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CasaDecPreco_Ocp")
            Else
                CasaDecPreco_Ocp = SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumAc_Ocp() As String
        Get
            If IsColumnNull("NumAc_Ocp") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.NumAc_Ocp, "NumAc_Ocp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumAc_Ocp")
            Else
                NumAc_Ocp = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_StatusEnvio_Ocp() As String
        Get
            If IsColumnNull("StatusEnvio_Ocp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.StatusEnvio_Ocp, "StatusEnvio_Ocp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("StatusEnvio_Ocp")
            Else
                StatusEnvio_Ocp = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date-time columns go through the DateTime helpers, so the text format the getter returns
    ''' is the one safest to hand back to the setter.
    ''' </summary>
    Public Overridable Property s_DataEnvioEmail_Ocp() As String
        Get
            If IsColumnNull("DataEnvioEmail_Ocp") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataEnvioEmail_Ocp, "DataEnvioEmail_Ocp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataEnvioEmail_Ocp")
            Else
                DataEnvioEmail_Ocp = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EMailFornecedor_Ocp() As String
        Get
            If IsColumnNull("EMailFornecedor_Ocp") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.EMailFornecedor_Ocp, "EMailFornecedor_Ocp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("EMailFornecedor_Ocp")
            Else
                EMailFornecedor_Ocp = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_QuemConfReceb_Ocp() As String
        Get
            If IsColumnNull("QuemConfReceb_Ocp") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.QuemConfReceb_Ocp, "QuemConfReceb_Ocp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("QuemConfReceb_Ocp")
            Else
                QuemConfReceb_Ocp = SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataConfReceb_Ocp() As String
        Get
            If IsColumnNull("DataConfReceb_Ocp") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataConfReceb_Ocp, "DataConfReceb_Ocp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataConfReceb_Ocp")
            Else
                DataConfReceb_Ocp = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' QtdeDiasEntreg_Ocp is an integer count of days. Empty text stores null, not zero.
    ''' </summary>
    Public Overridable Property s_QtdeDiasEntreg_Ocp() As String
        Get
            If IsColumnNull("QtdeDiasEntreg_Ocp") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.QtdeDiasEntreg_Ocp, "QtdeDiasEntreg_Ocp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("QtdeDiasEntreg_Ocp")
            Else
                QtdeDiasEntreg_Ocp = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_StatusConfForn_Ocp() As String
        Get
            If IsColumnNull("StatusConfForn_Ocp") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.StatusConfForn_Ocp, "StatusConfForn_Ocp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("StatusConfForn_Ocp")
            Else
                StatusConfForn_Ocp = SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObsConfForn_Ocp() As String
        Get
            If IsColumnNull("ObsConfForn_Ocp") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.ObsConfForn_Ocp, "ObsConfForn_Ocp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ObsConfForn_Ocp")
            Else
                ObsConfForn_Ocp = SetStringAsString(Value)
            End If
        End Set
    End Property

#Region " Helper Methods "

    ''' <summary>
    ''' Created on first access with this entity as its owner and kept in _whereClause, so every
    ''' later access returns the same WhereClause instance.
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
    ''' Same lazy, single-instance pattern as Where, kept in _aggregateClause.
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
    ''' Builds the INSERT from the parameters that CreateParameters appends, so the column list and
    ''' the value placeholders can never get out of step.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New CommandClass()
        Dim sbInto As New System.Text.StringBuilder
        Dim sbValues As New System.Text.StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText


        ' Parameters are appended before the loop because the column names are taken from them.
        CreateParameters(cmd)

        ' Each parameter name loses its "@" and is bracketed as a column. For example,
        ' @Empresa_Ocp and @Obra_Ocp give "[Empresa_Ocp],[Obra_Ocp]" with values "?,?". The
        ' placeholders are positional, so the order of the parameters is the order of the values.
        For Each parameter As UAUADODB.Parameter In cmd.Parameters
            sbInto.Append("[")
            sbInto.Append(parameter.Name.Replace("@", ""))
            sbInto.Append("],")
            sbValues.Append("?,")
        Next
        ' ToString(0, Length - 1) cuts the trailing comma from both lists. An empty parameter list
        ' would make the length -1 and fail, but CreateParameters always appends 35 parameters.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, sbInto.ToString(0, sbInto.Length - 1), sbValues.ToString(0, sbValues.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same 35 parameters as the insert. GetSQLUpdate builds the statement text from that
    ''' collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the three key parameters are appended, in the same order as GetPrimaryKeyFields:
    ''' Empresa_Ocp, NumeroOC_Ocp, then Obra_Ocp.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sb As New System.Text.StringBuilder()
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Empresa_Ocp)
        cmd.Parameters.Append(Parameters.NumeroOC_Ocp)
        cmd.Parameters.Append(Parameters.Obra_Ocp)
        ' The parameter declaration text from CriaDeclaracaoParametros is set first. The DELETE is
        ' then appended after it, so the statement can refer to what was declared.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' GetWherePrimaryKey supplies the condition that limits the delete to the row matching the
        ' three key columns.
        cmd.CommandText += "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' Adds every column parameter to cmd, starting with the key parameters. The order decides the
    ''' INSERT column order and which "?" each value fills, so a new column must be appended here to
    ''' be inserted or updated.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.Empresa_Ocp)
        cmd.Parameters.Append(Parameters.Obra_Ocp)
        cmd.Parameters.Append(Parameters.NumeroOC_Ocp)
        cmd.Parameters.Append(Parameters.CodForn_Ocp)
        cmd.Parameters.Append(Parameters.DataGer_Ocp)
        cmd.Parameters.Append(Parameters.Usuario_Ocp)
        cmd.Parameters.Append(Parameters.ObsPag_Ocp)
        cmd.Parameters.Append(Parameters.EndPag_Ocp)
        cmd.Parameters.Append(Parameters.ObsEntreg_Ocp)
        cmd.Parameters.Append(Parameters.EndEntr_Ocp)
        cmd.Parameters.Append(Parameters.Contato_Ocp)
        cmd.Parameters.Append(Parameters.Tipo_Ocp)
        cmd.Parameters.Append(Parameters.EmpPaga_Ocp)
        cmd.Parameters.Append(Parameters.EmpFatura_Ocp)
        cmd.Parameters.Append(Parameters.Desc_Ocp)
        cmd.Parameters.Append(Parameters.TipoPgto_Ocp)
        cmd.Parameters.Append(Parameters.TemFrete_Ocp)
        cmd.Parameters.Append(Parameters.TipoEndPag_Ocp)
        cmd.Parameters.Append(Parameters.TipoEndEntr_Ocp)
        cmd.Parameters.Append(Parameters.NumCot_Ocp)
        cmd.Parameters.Append(Parameters.Origem_Ocp)
        cmd.Parameters.Append(Parameters.Obs_Ocp)
        cmd.Parameters.Append(Parameters.TransfCusto_Ocp)
        cmd.Parameters.Append(Parameters.Anexos_Ocp)
        cmd.Parameters.Append(Parameters.CasaDecQtde_Ocp)
        cmd.Parameters.Append(Parameters.CasaDecPreco_Ocp)
        cmd.Parameters.Append(Parameters.NumAc_Ocp)
        cmd.Parameters.Append(Parameters.StatusEnvio_Ocp)
        cmd.Parameters.Append(Parameters.DataEnvioEmail_Ocp)
        cmd.Parameters.Append(Parameters.EMailFornecedor_Ocp)
        cmd.Parameters.Append(Parameters.QuemConfReceb_Ocp)
        cmd.Parameters.Append(Parameters.DataConfReceb_Ocp)
        cmd.Parameters.Append(Parameters.QtdeDiasEntreg_Ocp)
        cmd.Parameters.Append(Parameters.StatusConfForn_Ocp)
        cmd.Parameters.Append(Parameters.ObsConfForn_Ocp)
    End Sub

    ''' <summary>
    ''' The key is made of three columns together, and the delete command appends its parameters in
    ''' this same order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_Ocp", "NumeroOC_Ocp", "Obra_Ocp"}
    End Function

    Public Sub Item(ByVal Index As Integer)
        ' An Index at or past RowCount steps RowCount - 1 times, which leaves the cursor on
        ' the last row instead of raising an error. For example, with RowCount 3 and Index 5,
        ' MoveNext is called 2 times.
        If Index >= RowCount Then
            Rewind()
            For i As Integer = 0 To RowCount - 2
                MoveNext()
            Next
        Else
            ' An Index of zero or less, including any negative value, rewinds to the first row.
            If Index <= 0 Then
                Rewind()
            Else
                ' Otherwise Index moves are made from the first row, so the cursor stops on the
                ' zero-based row Index. For example, Index 2 gives two MoveNext calls and lands on
                ' the third row.
                Rewind()
                For i As Integer = 0 To Index - 1
                    MoveNext()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Created once, and registered with Query.SetJoins only at creation, so the query and every
    ''' caller share the same JoinsProxy.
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

#End Region

#Region " Compound Methods "

    ''' <summary>
    ''' Delegates to ValidaDadosNotNull. The bare Throw rethrows the original exception and keeps
    ''' its stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objOrdemCompraInfo As OrdemCompraInfo)
        Try
            Me.ValidaDadosNotNull(objOrdemCompraInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub
    Private Sub ValidaDELETE(ByVal Empresa_Ocp As Int16, ByVal NumeroOC_Ocp As Int32, ByVal Obra_Ocp As String)
    End Sub
    ''' <summary>
    ''' Gathers the names of required fields that are Nothing into a comma-separated list, each name
    ''' followed by a comma. For example, a missing Obra_Ocp gives "Obra_Ocp,". Obra_Ocp is the only
    ''' field checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objOrdemCompraInfo As OrdemCompraInfo)
        Dim camposQueNaoPodemSerNulos As String = ""
        Try
            If objOrdemCompraInfo.Obra_Ocp Is Nothing Then
                camposQueNaoPodemSerNulos += "Obra_Ocp,"
            End If
            ' Throws only when at least one name was gathered, passing an empty first argument and
            ' the field list to ExceptionValoresInvalidos. The catch below rethrows it unchanged.
            If Not (camposQueNaoPodemSerNulos = "") Then
                Throw New ExceptionValoresInvalidos("", camposQueNaoPodemSerNulos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
