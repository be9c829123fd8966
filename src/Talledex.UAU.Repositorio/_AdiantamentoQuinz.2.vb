' Gives a table entity string views of its columns, builds its ADO insert, update and delete
' commands, and moves a row cursor by index. Each s_ property reads through GetField and a typed
' GetXAsString helper from the base class. It writes by parsing with the matching SetXAsString
' helper and assigning the typed property of the same column, and it maps an empty string to a
' database null. Insert and update share one parameter list from CreateParameters. Delete uses
' only the two key columns that GetPrimaryKeyFields names. The Where, Aggregate and Joins helpers
' are created on first access and then cached on the instance.
Imports System.Data.SqlTypes
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _AdiantamentoQuinz
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "String Properties"
    ''' <summary>
    ''' String view of a floating-point column. The getter returns String.Empty for a null column,
    ''' otherwise the value formatted by GetDoubleAsString. The setter turns an empty string into a
    ''' null column, otherwise parses with SetDoubleAsString and stores the result through the typed
    ''' property.
    ''' </summary>
    Public Overridable Property s_ValorProvDesc_AdQ() As System.String
        Get
            ' The null test runs before GetField, so a caller gets an empty string for a null
            ' column.
            If Me.IsColumnNull("ValorProvDesc_AdQ") Then
                Return String.Empty
            Else
                ' GetField receives both the field identifier and the column name, and the
                ' formatted text comes from the base helper.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorProvDesc_AdQ, "ValorProvDesc_AdQ"))
            End If
        End Get
        Set(ByVal Value As System.String)
            ' In Visual Basic, = between strings treats Nothing as equal to an empty string, so
            ' assigning Nothing also marks the column null.
            If String.Empty = value Then
                Me.SetColumnNull("ValorProvDesc_AdQ")
            Else
                ' Parsing is done by SetDoubleAsString, and the typed property does the actual
                ' column write.
                Me.ValorProvDesc_AdQ = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same double pattern as s_ValorProvDesc_AdQ, for the ValorArredRem_AdQ column.
    ''' </summary>
    Public Overridable Property s_ValorArredRem_AdQ() As System.String
        Get
            If Me.IsColumnNull("ValorArredRem_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorArredRem_AdQ, "ValorArredRem_AdQ"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("ValorArredRem_AdQ")
            Else
                Me.ValorArredRem_AdQ = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Double column. An empty string clears it to null rather than storing zero.
    ''' </summary>
    Public Overridable Property s_ValorTransporte_AdQ() As System.String
        Get
            If Me.IsColumnNull("ValorTransporte_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTransporte_AdQ, "ValorTransporte_AdQ"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("ValorTransporte_AdQ")
            Else
                Me.ValorTransporte_AdQ = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Double column, read and written in the same way as the other double-backed views.
    ''' </summary>
    Public Overridable Property s_QtdeHoras_AdQ() As System.String
        Get
            If Me.IsColumnNull("QtdeHoras_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeHoras_AdQ, "QtdeHoras_AdQ"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("QtdeHoras_AdQ")
            Else
                Me.QtdeHoras_AdQ = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Double column. A non-empty value is parsed by SetDoubleAsString before it reaches the typed
    ''' property.
    ''' </summary>
    Public Overridable Property s_ValorArred_AdQ() As System.String
        Get
            If Me.IsColumnNull("ValorArred_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorArred_AdQ, "ValorArred_AdQ"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("ValorArred_AdQ")
            Else
                Me.ValorArred_AdQ = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Double column handled in the same way. Read back after a null write, it returns
    ''' String.Empty.
    ''' </summary>
    Public Overridable Property s_ValorAdicional_AdQ() As System.String
        Get
            If Me.IsColumnNull("ValorAdicional_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorAdicional_AdQ, "ValorAdicional_AdQ"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("ValorAdicional_AdQ")
            Else
                Me.ValorAdicional_AdQ = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text column read with GetStringAsString. An empty string sets null, so an empty text can't
    ''' be stored through this view, while whitespace-only text is not empty and passes on to
    ''' SetStringAsString.
    ''' </summary>
    Public Overridable Property s_UsrCad_AdQ() As System.String
        Get
            If Me.IsColumnNull("UsrCad_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_AdQ, "UsrCad_AdQ"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("UsrCad_AdQ")
            Else
                Me.UsrCad_AdQ = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date column. The text format on both sides comes from GetDateTimeAsString and
    ''' SetDateTimeAsString, so a string written here must be parseable by the latter.
    ''' </summary>
    Public Overridable Property s_DataCad_AdQ() As System.String
        Get
            If Me.IsColumnNull("DataCad_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_AdQ, "DataCad_AdQ"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("DataCad_AdQ")
            Else
                Me.DataCad_AdQ = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Integer column converted with GetIntegerAsString and SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_NumProc_AdQ() As System.String
        Get
            If Me.IsColumnNull("NumProc_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_AdQ, "NumProc_AdQ"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("NumProc_AdQ")
            Else
                Me.NumProc_AdQ = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text column using the same empty-means-null rule as s_UsrCad_AdQ.
    ''' </summary>
    Public Overridable Property s_ObraProc_AdQ() As System.String
        Get
            If Me.IsColumnNull("ObraProc_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraProc_AdQ, "ObraProc_AdQ"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("ObraProc_AdQ")
            Else
                Me.ObraProc_AdQ = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Short column, the one 16-bit integer among these views, converted with GetShortAsString and
    ''' SetShortAsString.
    ''' </summary>
    Public Overridable Property s_EmpresaProc_AdQ() As System.String
        Get
            If Me.IsColumnNull("EmpresaProc_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaProc_AdQ, "EmpresaProc_AdQ"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("EmpresaProc_AdQ")
            Else
                Me.EmpresaProc_AdQ = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Double column under the common pattern.
    ''' </summary>
    Public Overridable Property s_ValProventos_AdQ() As System.String
        Get
            If Me.IsColumnNull("ValProventos_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValProventos_AdQ, "ValProventos_AdQ"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("ValProventos_AdQ")
            Else
                Me.ValProventos_AdQ = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Double column under the common pattern.
    ''' </summary>
    Public Overridable Property s_ValDescontos_AdQ() As System.String
        Get
            If Me.IsColumnNull("ValDescontos_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDescontos_AdQ, "ValDescontos_AdQ"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("ValDescontos_AdQ")
            Else
                Me.ValDescontos_AdQ = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Double column under the common pattern.
    ''' </summary>
    Public Overridable Property s_ValBruto_AdQ() As System.String
        Get
            If Me.IsColumnNull("ValBruto_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValBruto_AdQ, "ValBruto_AdQ"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("ValBruto_AdQ")
            Else
                Me.ValBruto_AdQ = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Double column under the common pattern.
    ''' </summary>
    Public Overridable Property s_ValTribIrrf_AdQ() As System.String
        Get
            If Me.IsColumnNull("ValTribIrrf_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValTribIrrf_AdQ, "ValTribIrrf_AdQ"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("ValTribIrrf_AdQ")
            Else
                Me.ValTribIrrf_AdQ = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Double column. Its value is formatted and parsed exactly like the other doubles.
    ''' </summary>
    Public Overridable Property s_PorcAliqIrrf_AdQ() As System.String
        Get
            If Me.IsColumnNull("PorcAliqIrrf_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcAliqIrrf_AdQ, "PorcAliqIrrf_AdQ"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("PorcAliqIrrf_AdQ")
            Else
                Me.PorcAliqIrrf_AdQ = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date column converted with the DateTime helpers, like s_DataCad_AdQ.
    ''' </summary>
    Public Overridable Property s_DataPgto_AdQ() As System.String
        Get
            If Me.IsColumnNull("DataPgto_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPgto_AdQ, "DataPgto_AdQ"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("DataPgto_AdQ")
            Else
                Me.DataPgto_AdQ = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text column. A null column and an empty string both read back as String.Empty.
    ''' </summary>
    Public Overridable Property s_CAP_AdQ() As System.String
        Get
            If Me.IsColumnNull("CAP_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CAP_AdQ, "CAP_AdQ"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("CAP_AdQ")
            Else
                Me.CAP_AdQ = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date column converted with the DateTime helpers.
    ''' </summary>
    Public Overridable Property s_DataPrevistaPgto_AdQ() As System.String
        Get
            If Me.IsColumnNull("DataPrevistaPgto_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPrevistaPgto_AdQ, "DataPrevistaPgto_AdQ"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("DataPrevistaPgto_AdQ")
            Else
                Me.DataPrevistaPgto_AdQ = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Double column under the common pattern.
    ''' </summary>
    Public Overridable Property s_ValSalBase_AdQ() As System.String
        Get
            If Me.IsColumnNull("ValSalBase_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValSalBase_AdQ, "ValSalBase_AdQ"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("ValSalBase_AdQ")
            Else
                Me.ValSalBase_AdQ = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text column under the empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_CodCargo_AdQ() As System.String
        Get
            If Me.IsColumnNull("CodCargo_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCargo_AdQ, "CodCargo_AdQ"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("CodCargo_AdQ")
            Else
                Me.CodCargo_AdQ = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Integer column converted with the Integer helpers.
    ''' </summary>
    Public Overridable Property s_NumFunc_AdQ() As System.String
        Get
            If Me.IsColumnNull("NumFunc_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumFunc_AdQ, "NumFunc_AdQ"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("NumFunc_AdQ")
            Else
                Me.NumFunc_AdQ = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text column under the empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_CodDep_AdQ() As System.String
        Get
            If Me.IsColumnNull("CodDep_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodDep_AdQ, "CodDep_AdQ"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("CodDep_AdQ")
            Else
                Me.CodDep_AdQ = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Double column under the common pattern.
    ''' </summary>
    Public Overridable Property s_BaseBrutaIRRF_AdQ() As System.String
        Get
            If Me.IsColumnNull("BaseBrutaIRRF_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.BaseBrutaIRRF_AdQ, "BaseBrutaIRRF_AdQ"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("BaseBrutaIRRF_AdQ")
            Else
                Me.BaseBrutaIRRF_AdQ = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Double column under the common pattern.
    ''' </summary>
    Public Overridable Property s_VlrDedIRRFDependente_AdQ() As System.String
        Get
            If Me.IsColumnNull("VlrDedIRRFDependente_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.VlrDedIRRFDependente_AdQ, "VlrDedIRRFDependente_AdQ"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("VlrDedIRRFDependente_AdQ")
            Else
                Me.VlrDedIRRFDependente_AdQ = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Byte column, the one view converted with GetByteAsString and SetByteAsString.
    ''' </summary>
    Public Overridable Property s_IndicaCalculoIRRF_AdQ() As System.String
        Get
            If Me.IsColumnNull("IndicaCalculoIRRF_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.IndicaCalculoIRRF_AdQ, "IndicaCalculoIRRF_AdQ"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("IndicaCalculoIRRF_AdQ")
            Else
                Me.IndicaCalculoIRRF_AdQ = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds the filter object once, bound to this entity, and keeps it in _whereClause, so
    ''' conditions added in one call are still there on later calls.
    ''' </summary>
    Public ReadOnly Property [Where]() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property
#End Region


#Region "Aggregate Clause"
    ''' <summary>
    ''' Built once and cached in _aggregateClause, the same way as Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property
#End Region


#Region "Fields Struct"
#End Region

#Region "ICreatable"
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim insertCmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim strQueryInsert As StringBuilder = New StringBuilder()
        Dim strQueryParameter As StringBuilder = New StringBuilder()
        insertCmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' CreateParameters always appends the same 34 parameters, so both builders are filled
        ' before the trailing-comma trim below.
        Me.CreateParameters(insertCmd)

        Dim param As UAUADODB.Parameter
        For Each param In insertCmd.Parameters
            ' Replace strips every "@" in the name, not only a leading one, and the trailing comma
            ' added on each pass is removed later.
            strQueryInsert.Append("[").Append(param.Name.Replace("@", "")).Append("],")
            strQueryParameter.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the final comma from each builder. With no parameters this
        ' would be ToString(0, -1), which throws, but CreateParameters never leaves the list
        ' empty.
        insertCmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strQueryInsert.ToString(0, strQueryInsert.Length - 1), strQueryParameter.ToString(0, strQueryParameter.Length - 1))

        Return insertCmd
    End Function

    ''' <summary>
    ''' Uses the same parameter set as insert. The SQL text comes from GetSQLUpdate in the base
    ''' class, which receives the parameter collection after it has been filled.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim updateCmd As UAUADODB.Command = New UAUADODB.CommandClass()
        updateCmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Parameters must be appended before GetSQLUpdate is called, because the text is built
        ' from the collection that exists at that moment.
        Me.CreateParameters(updateCmd)
        updateCmd.CommandText = MyBase.GetSQLUpdate(updateCmd.Parameters)
        Return updateCmd
    End Function

    ''' <summary>
    ''' Builds a DELETE restricted to the primary key. Only the two key parameters are appended, in
    ''' the same order that GetPrimaryKeyFields lists them.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim temp As StringBuilder = New StringBuilder()

        Dim deleteCmd As UAUADODB.Command = New UAUADODB.CommandClass()
        deleteCmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' DataFolha_AdQ comes first and NumCapRH_AdQ second, matching GetPrimaryKeyFields.
        deleteCmd.Parameters.Append(_AdiantamentoQuinz.Parameters.DataFolha_AdQ)
        deleteCmd.Parameters.Append(_AdiantamentoQuinz.Parameters.NumCapRH_AdQ)

        'Define a string com a declaração de todos os parâmetros.
        deleteCmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(deleteCmd)

        ' The DELETE is appended after the parameter declarations, so the key parameters must
        ' already be on the command when CriaDeclaracaoParametros runs. The WHERE condition comes
        ' from GetWherePrimaryKey, and QuerySource supplies the table name.
        deleteCmd.CommandText &= "DELETE FROM [" + QuerySource + "] WHERE " + GetWherePrimaryKey()

        Return deleteCmd

    End Function

    ''' <summary>
    ''' Fills a command with the full column parameter list, shared by insert and update. The order
    ''' of these calls fixes the column order of the INSERT, so a parameter added, removed or moved
    ''' here changes that statement.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        ' The key columns NumCapRH_AdQ and DataFolha_AdQ are included, so insert writes them along
        ' with the data columns.
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.NumCapRH_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.Empresa_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.Obra_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.DataFolha_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.ValorAdiant_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.ValorRemuneracao_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.ValorIrrf_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.CodProvDesc_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.ValorProvDesc_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.ValorArredRem_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.ValorTransporte_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.QtdeHoras_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.ValorArred_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.ValorAdicional_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.UsrCad_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.DataCad_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.NumProc_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.ObraProc_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.EmpresaProc_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.ValProventos_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.ValDescontos_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.ValBruto_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.ValTribIrrf_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.PorcAliqIrrf_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.DataPgto_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.CAP_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.DataPrevistaPgto_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.ValSalBase_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.CodCargo_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.NumFunc_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.CodDep_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.BaseBrutaIRRF_AdQ)
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.VlrDedIRRFDependente_AdQ)
        ' Last of the 34 parameters, and its column ends the INSERT column list.
        cmd.Parameters.Append(_AdiantamentoQuinz.Parameters.IndicaCalculoIRRF_AdQ)

    End Sub

    ''' <summary>
    ''' Composite key of two columns. The delete command appends its parameters in this same order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"DataFolha_AdQ", "NumCapRH_AdQ"}
    End Function
#End Region

#Region "Querying"
    ''' <summary>
    ''' Positions the row cursor: it rewinds, then calls MoveNext once per step. An index of zero or
    ''' less stays on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An index at or past RowCount steps RowCount - 1 times and leaves the cursor on the
        ' last row. For example, with RowCount 5 there are four MoveNext calls.
        If Index >= MyBase.RowCount Then
            ' With RowCount 0, an index of 0 lands here, and the loop from 0 to -2 runs no steps,
            ' so only Rewind happens.
            MyBase.Rewind()
            ' Go to the end of the list
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Go to the beginning 
            MyBase.Rewind()
        Else
            ' Index 3 with RowCount 5 rewinds and then makes three MoveNext calls, which leaves
            ' the cursor on the fourth row, at zero-based position 3.
            MyBase.Rewind()

            For i As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next

        End If
    End Sub

    ''' <summary>
    ''' Creates the JoinsProxy on first access and registers it with Query.SetJoins only then. Later
    ''' calls return the same instance without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#Region "Query Data Members"
#End Region
#End Region

#Region "Validação"
    ''' <summary>
    ''' Runs the not-null checks for the given info object. The bare Throw rethrows the caught
    ''' exception with its original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objAdiantamentoQuinzInfo As AdiantamentoQuinzInfo)
        Try
            'Valida Preenchimento de campos Not Null
            ValidaDadosNotNull(objAdiantamentoQuinzInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Validação Delete"
    ''' <summary>
    ''' Receives the two key values, a DateTime and an Integer, in the order GetPrimaryKeyFields
    ''' lists them.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal DataFolha_AdQ As System.DateTime, ByVal NumCapRH_AdQ As Integer)

    End Sub
#End Region

End Class
