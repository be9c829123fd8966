' Exposes each column of this entity's row as a string property and builds the ADO insert, update
' and delete commands for that row. Every s_ getter checks IsColumnNull, then reads the column
' through GetField and a Get…AsString helper for the column's type. Every setter either nulls the
' column or assigns the typed property after a Set…AsString conversion. CreateParameters fills a
' command with 39 column parameters in one fixed order, and the insert and update builders both
' work from that collection. Deletion binds only Codigo_Terr, the single key that
' GetPrimaryKeyFields reports. Where, Aggregate and Joins create their clause objects on first use
' and cache them, and Item moves the row cursor by rewinding and stepping forward.
#Region " Imports "

Imports System
Imports System.Data
Imports System.Text
Imports System.Data.SqlTypes

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

#End Region

Partial Public MustInherit Class _Terreno
    Inherits SqlClientEntity

    ''' <summary>
    ''' Byte-typed column read and written as text. A null reads as String.Empty. Assigning
    ''' String.Empty or Nothing clears the column instead of storing a value, because VB's string =
    ''' treats Nothing as equal to an empty string. Null and "" therefore round-trip to the same
    ''' state.
    ''' </summary>
    Public Overridable Property s_Anexos_Terr() As String
        Get
            If IsColumnNull(ColumnNames.Anexos_Terr) Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.Anexos_Terr, ColumnNames.Anexos_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            ' Only an exactly empty value takes the null path. A blank such as " " goes on to
            ' SetByteAsString and must convert there.
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.Anexos_Terr)
            Else
                Me.Anexos_Terr = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column. If the stored value is itself an empty string, this getter returns the same ""
    ''' it returns for null, so callers cannot tell the two apart through this property.
    ''' </summary>
    Public Overridable Property s_UsrCad_Terr() As String
        Get
            If IsColumnNull(ColumnNames.UsrCad_Terr) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.UsrCad_Terr, ColumnNames.UsrCad_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            ' This is the only way these properties write a database null. Every other value,
            ' however short, is stored as text.
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.UsrCad_Terr)
            Else
                Me.UsrCad_Terr = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column. The text produced and accepted here is whatever GetDateTimeAsString and
    ''' SetDateTimeAsString use, so a caller's date string must be convertible by
    ''' SetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_DataCad_Terr() As String
        Get
            If IsColumnNull(ColumnNames.DataCad_Terr) Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataCad_Terr, ColumnNames.DataCad_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            ' Clearing the date goes through SetColumnNull rather than a default DateTime, so an
            ' emptied field stays null instead of holding a sentinel date.
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.DataCad_Terr)
            Else
                Me.DataCad_Terr = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column handled the same way as s_UsrCad_Terr. Null and an empty string both read back
    ''' as "".
    ''' </summary>
    Public Overridable Property s_UsrAlt_Terr() As String
        Get
            If IsColumnNull(ColumnNames.UsrAlt_Terr) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.UsrAlt_Terr, ColumnNames.UsrAlt_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.UsrAlt_Terr)
            Else
                Me.UsrAlt_Terr = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Second DateTime column. It uses the same helper pair as s_DataCad_Terr, so both dates share
    ''' one string format.
    ''' </summary>
    Public Overridable Property s_DataAlt_Terr() As String
        Get
            If IsColumnNull(ColumnNames.DataAlt_Terr) Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataAlt_Terr, ColumnNames.DataAlt_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.DataAlt_Terr)
            Else
                Me.DataAlt_Terr = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column. Any non-empty string is handed to SetStringAsString unchanged by this property.
    ''' </summary>
    Public Overridable Property s_Observacao_Terr() As String
        Get
            If IsColumnNull(ColumnNames.Observacao_Terr) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Observacao_Terr, ColumnNames.Observacao_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.Observacao_Terr)
            Else
                Me.Observacao_Terr = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column. Text such as "125.5" becomes a number through SetDoubleAsString, and reading
    ''' it back gives GetDoubleAsString's rendering, which need not match the exact text originally
    ''' assigned.
    ''' </summary>
    Public Overridable Property s_AreaUtil_Terr() As String
        Get
            If IsColumnNull(ColumnNames.AreaUtil_Terr) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.AreaUtil_Terr, ColumnNames.AreaUtil_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.AreaUtil_Terr)
            Else
                ' The conversion happens before the typed property is set, so text that
                ' SetDoubleAsString cannot convert fails at this point and the column keeps its
                ' previous value.
                Me.AreaUtil_Terr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column. Null maps to "" on read, and "" maps to null on write.
    ''' </summary>
    Public Overridable Property s_CodCateg_Terr() As String
        Get
            If IsColumnNull(ColumnNames.CodCateg_Terr) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CodCateg_Terr, ColumnNames.CodCateg_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.CodCateg_Terr)
            Else
                Me.CodCateg_Terr = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column with the same empty-means-null rule as the other string properties.
    ''' </summary>
    Public Overridable Property s_UnidArea_Terr() As String
        Get
            If IsColumnNull(ColumnNames.UnidArea_Terr) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.UnidArea_Terr, ColumnNames.UnidArea_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.UnidArea_Terr)
            Else
                Me.UnidArea_Terr = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column. It follows the same pattern as s_UnidArea_Terr, including treating Nothing as
    ''' empty on assignment.
    ''' </summary>
    Public Overridable Property s_UnidLote_Terr() As String
        Get
            If IsColumnNull(ColumnNames.UnidLote_Terr) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.UnidLote_Terr, ColumnNames.UnidLote_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.UnidLote_Terr)
            Else
                Me.UnidLote_Terr = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column converted through the Double string helpers in both directions.
    ''' </summary>
    Public Overridable Property s_AreaAPP_Terr() As String
        Get
            If IsColumnNull(ColumnNames.AreaAPP_Terr) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.AreaAPP_Terr, ColumnNames.AreaAPP_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.AreaAPP_Terr)
            Else
                Me.AreaAPP_Terr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column. Assigning "" nulls it rather than storing zero, so null and 0 stay distinct
    ''' states.
    ''' </summary>
    Public Overridable Property s_AreaSaldo_Terr() As String
        Get
            If IsColumnNull(ColumnNames.AreaSaldo_Terr) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.AreaSaldo_Terr, ColumnNames.AreaSaldo_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.AreaSaldo_Terr)
            Else
                Me.AreaSaldo_Terr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column with the same null and conversion handling as the other area properties.
    ''' </summary>
    Public Overridable Property s_AreaLote_Terr() As String
        Get
            If IsColumnNull(ColumnNames.AreaLote_Terr) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.AreaLote_Terr, ColumnNames.AreaLote_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.AreaLote_Terr)
            Else
                Me.AreaLote_Terr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column. Reading goes through GetDoubleAsString, so the displayed text depends on that
    ''' helper rather than on any currency formatting here.
    ''' </summary>
    Public Overridable Property s_ValorLote_Terr() As String
        Get
            If IsColumnNull(ColumnNames.ValorLote_Terr) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValorLote_Terr, ColumnNames.ValorLote_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.ValorLote_Terr)
            Else
                Me.ValorLote_Terr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column handled like the other string properties.
    ''' </summary>
    Public Overridable Property s_InfraEstrutura_Terr() As String
        Get
            If IsColumnNull(ColumnNames.InfraEstrutura_Terr) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.InfraEstrutura_Terr, ColumnNames.InfraEstrutura_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.InfraEstrutura_Terr)
            Else
                Me.InfraEstrutura_Terr = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column is stored as a Double even though it is exposed and set as text, so fractional
    ''' text is accepted as long as SetDoubleAsString converts it.
    ''' </summary>
    Public Overridable Property s_QtdeHabitante_Terr() As String
        Get
            If IsColumnNull(ColumnNames.QtdeHabitante_Terr) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.QtdeHabitante_Terr, ColumnNames.QtdeHabitante_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.QtdeHabitante_Terr)
            Else
                Me.QtdeHabitante_Terr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column. Null reads as "", and "" writes null.
    ''' </summary>
    Public Overridable Property s_RendaPerCapta_Terr() As String
        Get
            If IsColumnNull(ColumnNames.RendaPerCapta_Terr) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.RendaPerCapta_Terr, ColumnNames.RendaPerCapta_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.RendaPerCapta_Terr)
            Else
                Me.RendaPerCapta_Terr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column. Text assigned here must convert through SetByteAsString into the byte-typed
    ''' property.
    ''' </summary>
    Public Overridable Property s_TipoArea_Terr() As String
        Get
            If IsColumnNull(ColumnNames.TipoArea_Terr) Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.TipoArea_Terr, ColumnNames.TipoArea_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.TipoArea_Terr)
            Else
                Me.TipoArea_Terr = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column with the same handling as s_TipoArea_Terr.
    ''' </summary>
    Public Overridable Property s_OrigemCad_Terr() As String
        Get
            If IsColumnNull(ColumnNames.OrigemCad_Terr) Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.OrigemCad_Terr, ColumnNames.OrigemCad_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.OrigemCad_Terr)
            Else
                Me.OrigemCad_Terr = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column converted through the Double string helpers.
    ''' </summary>
    Public Overridable Property s_ValorVGV_Terr() As String
        Get
            If IsColumnNull(ColumnNames.ValorVGV_Terr) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValorVGV_Terr, ColumnNames.ValorVGV_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.ValorVGV_Terr)
            Else
                Me.ValorVGV_Terr = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column. For example, "12" is converted by SetIntegerAsString before assignment,
    ''' while "" clears the column.
    ''' </summary>
    Public Overridable Property s_CodPesCorretor_Terr() As String
        Get
            If IsColumnNull(ColumnNames.CodPesCorretor_Terr) Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.CodPesCorretor_Terr, ColumnNames.CodPesCorretor_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.CodPesCorretor_Terr)
            Else
                Me.CodPesCorretor_Terr = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column with the same null and conversion rules as s_CodPesCorretor_Terr.
    ''' </summary>
    Public Overridable Property s_QtdeLote_Terr() As String
        Get
            If IsColumnNull(ColumnNames.QtdeLote_Terr) Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.QtdeLote_Terr, ColumnNames.QtdeLote_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.QtdeLote_Terr)
            Else
                Me.QtdeLote_Terr = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column handled like the other byte-typed properties.
    ''' </summary>
    Public Overridable Property s_StatusArea_Terr() As String
        Get
            If IsColumnNull(ColumnNames.StatusArea_Terr) Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.StatusArea_Terr, ColumnNames.StatusArea_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.StatusArea_Terr)
            Else
                Me.StatusArea_Terr = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column read through GetIntegerAsString and written through SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_Numvtwf_Terr() As String
        Get
            If IsColumnNull(ColumnNames.Numvtwf_Terr) Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.Numvtwf_Terr, ColumnNames.Numvtwf_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.Numvtwf_Terr)
            Else
                Me.Numvtwf_Terr = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column.
    ''' </summary>
    Public Overridable Property s_CodOrigem_Terr() As String
        Get
            If IsColumnNull(ColumnNames.CodOrigem_Terr) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CodOrigem_Terr, ColumnNames.CodOrigem_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.CodOrigem_Terr)
            Else
                Me.CodOrigem_Terr = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column. Like every property here, an emptied value becomes a database null rather than
    ''' an empty string.
    ''' </summary>
    Public Overridable Property s_Ender_Terr() As String
        Get
            If IsColumnNull(ColumnNames.Ender_Terr) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Ender_Terr, ColumnNames.Ender_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.Ender_Terr)
            Else
                Me.Ender_Terr = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column handled the same way as s_Ender_Terr.
    ''' </summary>
    Public Overridable Property s_Setor_Terr() As String
        Get
            If IsColumnNull(ColumnNames.Setor_Terr) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Setor_Terr, ColumnNames.Setor_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.Setor_Terr)
            Else
                Me.Setor_Terr = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column.
    ''' </summary>
    Public Overridable Property s_Cidade_Terr() As String
        Get
            If IsColumnNull(ColumnNames.Cidade_Terr) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Cidade_Terr, ColumnNames.Cidade_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.Cidade_Terr)
            Else
                Me.Cidade_Terr = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column. This property applies no length or content check of its own.
    ''' </summary>
    Public Overridable Property s_Uf_Terr() As String
        Get
            If IsColumnNull(ColumnNames.Uf_Terr) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Uf_Terr, ColumnNames.Uf_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.Uf_Terr)
            Else
                Me.Uf_Terr = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column with the shared empty-means-null rule. It is the last of these string properties
    ''' and is also the last parameter appended by CreateParameters.
    ''' </summary>
    Public Overridable Property s_Cep_Terr() As String
        Get
            If IsColumnNull(ColumnNames.Cep_Terr) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Cep_Terr, ColumnNames.Cep_Terr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.Cep_Terr)
            Else
                Me.Cep_Terr = SetStringAsString(Value)
            End If
        End Set
    End Property

#Region "WhereClause"
    ''' <summary>
    ''' Created on first access and cached in _whereClause, so conditions added through separate
    ''' calls to Where all go to one shared clause object.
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

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same lazy pattern as Where. Every read of Aggregate after the first returns the instance
    ''' cached in _aggregateClause.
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

    ''' <summary>
    ''' Builds INSERT INTO [source] (columns) VALUES (placeholders), with one ? per parameter. The
    ''' placeholders are positional, so the column list must follow the exact order CreateParameters
    ''' appends in.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command
        Dim Campos As StringBuilder = New StringBuilder
        Dim Valores As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText '=1
        ' The column names are derived from the parameters, so the parameters must be in cmd
        ' before the loop runs.
        CreateParameters(cmd)
        For Each p As Parameter In cmd.Parameters
            Campos.Append("[")
            ' Replace removes every @ in the name, not only a leading one. For example,
            ' @Codigo_Terr becomes [Codigo_Terr].
            Campos.Append(p.Name.Replace("@", ""))
            Campos.Append("],")
            Valores.Append("?,")
        Next
        ' With parameters @Codigo_Terr and @Descricao_Terr, Campos ends as
        ' "[Codigo_Terr],[Descricao_Terr]," and Valores as "?,?,". ToString(0, Length - 1) drops
        ' each trailing comma, giving ([Codigo_Terr],[Descricao_Terr]) VALUES (?,?). Since
        ' CreateParameters always adds 39 parameters, neither builder is empty here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, Campos.ToString(0, Campos.Length - 1), Valores.ToString(0, Valores.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same 39-parameter collection as the insert. The SQL text is produced by
    ''' GetSQLUpdate from that collection, so the parameter order and the statement come from one
    ''' source.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command

        cmd.CommandType = CommandTypeEnum.adCmdText '=1
        CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Binds only the key parameter. The command text is the output of CriaDeclaracaoParametros for
    ''' that parameter, followed by a DELETE whose WHERE comes from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim builder As StringBuilder = New StringBuilder
        Dim cmd As Command = New Command

        cmd.CommandType = CommandTypeEnum.adCmdText '=1
        ' The key parameter is appended before CriaDeclaracaoParametros receives cmd, so the
        ' collection it is given already holds Codigo_Terr.
        cmd.Parameters.Append(Parameters.Codigo_Terr)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The table name is written inside square brackets here, as it is in the insert.
        cmd.CommandText &= ("DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey())

        Return cmd
    End Function

    ''' <summary>
    ''' Appends every column parameter in one fixed order starting with the key Codigo_Terr. The
    ''' insert's column list and placeholders are built from this order, so inserting, removing or
    ''' moving a line here changes the statement's shape.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.Codigo_Terr)
        cmd.Parameters.Append(Parameters.Descricao_Terr)
        cmd.Parameters.Append(Parameters.NumBrr_Terr)
        cmd.Parameters.Append(Parameters.NumLogr_Terr)
        cmd.Parameters.Append(Parameters.NumEnd_Terr)
        cmd.Parameters.Append(Parameters.ReferEnd_Terr)
        cmd.Parameters.Append(Parameters.Zona_Terr)
        cmd.Parameters.Append(Parameters.CoefZona_Terr)
        cmd.Parameters.Append(Parameters.Area_Terr)
        cmd.Parameters.Append(Parameters.Anexos_Terr)
        cmd.Parameters.Append(Parameters.UsrCad_Terr)
        cmd.Parameters.Append(Parameters.DataCad_Terr)
        cmd.Parameters.Append(Parameters.UsrAlt_Terr)
        cmd.Parameters.Append(Parameters.DataAlt_Terr)
        cmd.Parameters.Append(Parameters.Observacao_Terr)
        cmd.Parameters.Append(Parameters.AreaUtil_Terr)
        cmd.Parameters.Append(Parameters.CodCateg_Terr)
        cmd.Parameters.Append(Parameters.UnidArea_Terr)
        cmd.Parameters.Append(Parameters.UnidLote_Terr)
        cmd.Parameters.Append(Parameters.AreaAPP_Terr)
        cmd.Parameters.Append(Parameters.AreaSaldo_Terr)
        cmd.Parameters.Append(Parameters.AreaLote_Terr)
        cmd.Parameters.Append(Parameters.ValorLote_Terr)
        cmd.Parameters.Append(Parameters.InfraEstrutura_Terr)
        cmd.Parameters.Append(Parameters.QtdeHabitante_Terr)
        cmd.Parameters.Append(Parameters.RendaPerCapta_Terr)
        cmd.Parameters.Append(Parameters.TipoArea_Terr)
        cmd.Parameters.Append(Parameters.OrigemCad_Terr)
        cmd.Parameters.Append(Parameters.ValorVGV_Terr)
        cmd.Parameters.Append(Parameters.CodPesCorretor_Terr)
        cmd.Parameters.Append(Parameters.QtdeLote_Terr)
        cmd.Parameters.Append(Parameters.StatusArea_Terr)
        cmd.Parameters.Append(Parameters.Numvtwf_Terr)
        cmd.Parameters.Append(Parameters.CodOrigem_Terr)
        cmd.Parameters.Append(Parameters.Ender_Terr)
        cmd.Parameters.Append(Parameters.Setor_Terr)
        cmd.Parameters.Append(Parameters.Cidade_Terr)
        cmd.Parameters.Append(Parameters.Uf_Terr)
        cmd.Parameters.Append(Parameters.Cep_Terr)
    End Sub

    ''' <summary>
    ''' Reports Codigo_Terr as the sole key column. It is the same column GetDeleteCommand binds.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Codigo_Terr"}
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and calling MoveNext Index times.
    ''' Out-of-range values are clamped: Index 2 lands on the third row, Index 0 or any negative
    ''' value stays on the first, and Index 7 with 5 rows lands on the last.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        ' This check runs before the Index <= 0 check. With RowCount 0 and Index 0 it takes this
        ' branch: it rewinds, and the loop from 0 to -2 runs no steps.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' An index at or past the end makes RowCount - 1 moves from the start, which goes to
            ' the last row's position.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Return
        End If

        ' Index 0 needs no moves after rewinding. A negative index is treated the same way, so it
        ' lands on the first row instead of failing.
        If Index <= 0 Then
            Me.Rewind()
            Return
        End If

        ' Rewinding first makes the result independent of where the cursor was before the call.
        Me.Rewind()

        ' The loop runs from 0 to Index - 1, which is exactly Index moves. For example, Index 3
        ' makes 3 calls and reaches the row at position 3.
        For i = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub


#Region "Where/Join Clause"
    ''' <summary>
    ''' The first read creates the proxy and registers it once with the base query through SetJoins.
    ''' Later reads return the same cached object, so joins added through it reach that query.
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
#End Region

    ''' <summary>
    ''' Delegates to ValidaDadosNotNull. The bare Throw rethrows the caught exception with its
    ''' original stack trace, so callers see the same exception ValidaDadosNotNull raised.
    ''' </summary>
    Private Sub ValidaDados(ByVal objTerrenoInfo As TerrenoInfo)
        Try
            ValidaDadosNotNull(objTerrenoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Codigo_Terr As String)
    End Sub

End Class
