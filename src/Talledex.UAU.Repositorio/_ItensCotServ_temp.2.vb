' Gives a SqlClientEntity subclass text access to each column of its row, builders for filter and
' aggregate clauses, and the ADO commands used to save the row. Each s_ property returns
' String.Empty for a null column and otherwise turns the typed field value into text with a
' Get…AsString helper. Its setter does the reverse: an empty string marks the column null, and any
' other text is parsed by a Set…AsString helper and stored through the typed property. The Where
' and Aggregate builders are created on first use and cached. On save, the insert and update
' commands build their SQL from the parameters that CreateParameters puts on the command. The
' delete command binds four key parameters and filters by GetWherePrimaryKey.
Imports System
Imports System.Data
Imports System.Data.Common
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ItensCotServ_temp
    Inherits SqlClientEntity

#Region "Initialize Methods"
#Region "ItensMat_temp"
#Region "Cotacao_ServTemp"
    ''' <summary>
    ''' Text view of Cotacao_ServTemp, which is handled as an integer; the empty string stands for
    ''' NULL in both directions, so callers such as UI bindings never deal with DBNull.
    ''' </summary>
    Public Overridable Property s_Cotacao_ServTemp() As String
        Get
            ' The null test looks the column up by its name string, while the value and
            ' SetColumnNull go through the fields member; the two must name the same column.
            If Me.IsColumnNull("Cotacao_ServTemp") Then
                Return String.Empty
            Else
                ' Reached only for a non-null column, so the integer-to-text helper never receives
                ' a null value.
                Return GetIntegerAsString(Me.fields.Cotacao_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also nulls the column; whitespace such as " " is not empty and goes to the parser.
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.Cotacao_ServTemp)
            Else
                ' Assigns through the typed property rather than the raw field, so any logic in
                ' that property's setter also runs for text input.
                Me.Cotacao_ServTemp = SetIntegerAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "Unid_ServTemp"
    ''' <summary>
    ''' Text column: an empty string read back means NULL, so a stored empty string cannot be told
    ''' apart from a null through this property, and writing "" here stores NULL.
    ''' </summary>
    Public Overridable Property s_Unid_ServTemp() As String
        Get
            If Me.IsColumnNull("Unid_ServTemp") Then
                Return String.Empty
            Else
                Return GetStringAsString(Me.fields.Unid_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.Unid_ServTemp)
            Else
                Me.Unid_ServTemp = SetStringAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "Qtde_ServTemp"
    ''' <summary>
    ''' Quantity held as a Double; the text is converted by the Double helpers, so formatting and
    ''' parsing follow those helpers.
    ''' </summary>
    Public Overridable Property s_Qtde_ServTemp() As String
        Get
            If Me.IsColumnNull("Qtde_ServTemp") Then
                Return String.Empty
            Else
                ' For example, a stored 2.5 comes back as whatever text GetDoubleAsString makes of
                ' it; an unset column gives "" and not "0".
                Return GetDoubleAsString(Me.fields.Qtde_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.Qtde_ServTemp)
            Else
                Me.Qtde_ServTemp = SetDoubleAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "QtdeCot_ServTemp"
    Public Overridable Property s_QtdeCot_ServTemp() As String
        Get
            If Me.IsColumnNull("QtdeCot_ServTemp") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(Me.fields.QtdeCot_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.QtdeCot_ServTemp)
            Else
                Me.QtdeCot_ServTemp = SetDoubleAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "Estagio_ServTemp"
    ''' <summary>
    ''' Byte-typed column exposed as text; the value on write must parse within the range that
    ''' SetByteAsString accepts.
    ''' </summary>
    Public Overridable Property s_Estagio_ServTemp() As String
        Get
            If Me.IsColumnNull("Estagio_ServTemp") Then
                Return String.Empty
            Else
                ' A stored 0 comes back as its text form and not as "", so zero and NULL stay
                ' distinct on read.
                Return GetByteAsString(Me.fields.Estagio_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.Estagio_ServTemp)
            Else
                Me.Estagio_ServTemp = SetByteAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "Confirmado_ServTemp"
    Public Overridable Property s_Confirmado_ServTemp() As String
        Get
            If Me.IsColumnNull("Confirmado_ServTemp") Then
                Return String.Empty
            Else
                Return GetByteAsString(Me.fields.Confirmado_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.Confirmado_ServTemp)
            Else
                Me.Confirmado_ServTemp = SetByteAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "QuemConf_ServTemp"
    Public Overridable Property s_QuemConf_ServTemp() As String
        Get
            If Me.IsColumnNull("QuemConf_ServTemp") Then
                Return String.Empty
            Else
                Return GetStringAsString(Me.fields.QuemConf_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.QuemConf_ServTemp)
            Else
                Me.QuemConf_ServTemp = SetStringAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "PrecoOrc_ServTemp"
    Public Overridable Property s_PrecoOrc_ServTemp() As String
        Get
            If Me.IsColumnNull("PrecoOrc_ServTemp") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(Me.fields.PrecoOrc_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.PrecoOrc_ServTemp)
            Else
                Me.PrecoOrc_ServTemp = SetDoubleAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "DataConf_ServTemp"
    ''' <summary>
    ''' Date-time column; "" clears it to NULL, and other text is parsed by SetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_DataConf_ServTemp() As String
        Get
            If Me.IsColumnNull("DataConf_ServTemp") Then
                Return String.Empty
            Else
                ' The text form of the date comes from GetDateTimeAsString, so reading and writing
                ' back the same value depends on that helper's format matching the parser's.
                Return GetDateTimeAsString(Me.fields.DataConf_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.DataConf_ServTemp)
            Else
                Me.DataConf_ServTemp = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "Obs_ServTemp"
    Public Overridable Property s_Obs_ServTemp() As String
        Get
            If Me.IsColumnNull("Obs_ServTemp") Then
                Return String.Empty
            Else
                Return GetStringAsString(Me.fields.Obs_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.Obs_ServTemp)
            Else
                Me.Obs_ServTemp = SetStringAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "Cotada_ServTemp"
    Public Overridable Property s_Cotada_ServTemp() As String
        Get
            If Me.IsColumnNull("Cotada_ServTemp") Then
                Return String.Empty
            Else
                Return GetByteAsString(Me.fields.Cotada_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.Cotada_ServTemp)
            Else
                Me.Cotada_ServTemp = SetByteAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "Data_ServTemp"
    ''' <summary>
    ''' Same date-time pattern as DataConf_ServTemp: null reads as "", and "" writes NULL.
    ''' </summary>
    Public Overridable Property s_Data_ServTemp() As String
        Get
            If Me.IsColumnNull("Data_ServTemp") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(Me.fields.Data_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.Data_ServTemp)
            Else
                Me.Data_ServTemp = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "QuemAlt_ServTemp"
    Public Overridable Property s_QuemAlt_ServTemp() As String
        Get
            If Me.IsColumnNull("QuemAlt_ServTemp") Then
                Return String.Empty
            Else
                Return GetStringAsString(Me.fields.QuemAlt_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.QuemAlt_ServTemp)
            Else
                Me.QuemAlt_ServTemp = SetStringAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "DataAlt_ServTemp"
    Public Overridable Property s_DataAlt_ServTemp() As String
        Get
            If Me.IsColumnNull("DataAlt_ServTemp") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(Me.fields.DataAlt_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.DataAlt_ServTemp)
            Else
                Me.DataAlt_ServTemp = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "Origem_ServTemp"
    Public Overridable Property s_Origem_ServTemp() As String
        Get
            If Me.IsColumnNull("Origem_ServTemp") Then
                Return String.Empty
            Else
                Return GetByteAsString(Me.fields.Origem_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.Origem_ServTemp)
            Else
                Me.Origem_ServTemp = SetByteAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "NumOrca_ServTemp"
    ''' <summary>
    ''' Although this column sits next to text columns of the same group, it is read and written
    ''' with the Byte helpers.
    ''' </summary>
    Public Overridable Property s_NumOrca_ServTemp() As String
        Get
            If Me.IsColumnNull("NumOrca_ServTemp") Then
                Return String.Empty
            Else
                Return GetByteAsString(Me.fields.NumOrca_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.NumOrca_ServTemp)
            Else
                Me.NumOrca_ServTemp = SetByteAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "ItemOrca_ServTemp"
    Public Overridable Property s_ItemOrca_ServTemp() As String
        Get
            If Me.IsColumnNull("ItemOrca_ServTemp") Then
                Return String.Empty
            Else
                Return GetStringAsString(Me.fields.ItemOrca_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.ItemOrca_ServTemp)
            Else
                Me.ItemOrca_ServTemp = SetStringAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "ItemPl_ServTemp"
    Public Overridable Property s_ItemPl_ServTemp() As String
        Get
            If Me.IsColumnNull("ItemPl_ServTemp") Then
                Return String.Empty
            Else
                Return GetStringAsString(Me.fields.ItemPl_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.ItemPl_ServTemp)
            Else
                Me.ItemPl_ServTemp = SetStringAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "MesPl_ServTemp"
    ''' <summary>
    ''' Date-time column; the same empty-means-NULL rule applies, so a cleared input box nulls the
    ''' date.
    ''' </summary>
    Public Overridable Property s_MesPl_ServTemp() As String
        Get
            If Me.IsColumnNull("MesPl_ServTemp") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(Me.fields.MesPl_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.MesPl_ServTemp)
            Else
                Me.MesPl_ServTemp = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "ProdPl_ServTemp"
    Public Overridable Property s_ProdPl_ServTemp() As String
        Get
            If Me.IsColumnNull("ProdPl_ServTemp") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(Me.fields.ProdPl_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.ProdPl_ServTemp)
            Else
                Me.ProdPl_ServTemp = SetIntegerAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "ContratoPl_ServTemp"
    Public Overridable Property s_ContratoPl_ServTemp() As String
        Get
            If Me.IsColumnNull("ContratoPl_ServTemp") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(Me.fields.ContratoPl_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.ContratoPl_ServTemp)
            Else
                Me.ContratoPl_ServTemp = SetIntegerAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "ItemPed_ServTemp"
    ''' <summary>
    ''' The only column here handled as a Short; its text must fit the range accepted by
    ''' SetShortAsString.
    ''' </summary>
    Public Overridable Property s_ItemPed_ServTemp() As String
        Get
            If Me.IsColumnNull("ItemPed_ServTemp") Then
                Return String.Empty
            Else
                ' Converted with the Short helper, so a value read here round-trips through
                ' s_ItemPed_ServTemp unchanged only if the parser accepts that text.
                Return GetShortAsString(Me.fields.ItemPed_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.ItemPed_ServTemp)
            Else
                Me.ItemPed_ServTemp = SetShortAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "UsrDel_Servtemp"
    ''' <summary>
    ''' The null check uses the literal name "UsrDel_Servtemp" with a lower-case t, exactly as the
    ''' field member is spelled.
    ''' </summary>
    Public Overridable Property s_UsrDel_Servtemp() As String
        Get
            If Me.IsColumnNull("UsrDel_Servtemp") Then
                Return String.Empty
            Else
                Return GetStringAsString(Me.fields.UsrDel_Servtemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.UsrDel_Servtemp)
            Else
                Me.UsrDel_Servtemp = SetStringAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "DataDel_Servtemp"
    Public Overridable Property s_DataDel_Servtemp() As String
        Get
            If Me.IsColumnNull("DataDel_Servtemp") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(Me.fields.DataDel_Servtemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.DataDel_Servtemp)
            Else
                Me.DataDel_Servtemp = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "Excluido_Servtemp"
    ''' <summary>
    ''' Byte column; writing "0" stores zero, while writing "" stores NULL, and the two read back as
    ''' "0" and "".
    ''' </summary>
    Public Overridable Property s_Excluido_Servtemp() As String
        Get
            If Me.IsColumnNull("Excluido_Servtemp") Then
                Return String.Empty
            Else
                Return GetByteAsString(Me.fields.Excluido_Servtemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.Excluido_Servtemp)
            Else
                Me.Excluido_Servtemp = SetByteAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "Cap_ServTemp"
    Public Overridable Property s_Cap_ServTemp() As String
        Get
            If Me.IsColumnNull("Cap_ServTemp") Then
                Return String.Empty
            Else
                Return GetStringAsString(Me.fields.Cap_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.Cap_ServTemp)
            Else
                Me.Cap_ServTemp = SetStringAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "Anexos_ServTemp"
    Public Overridable Property s_Anexos_ServTemp() As String
        Get
            If Me.IsColumnNull("Anexos_ServTemp") Then
                Return String.Empty
            Else
                Return GetByteAsString(Me.fields.Anexos_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.Anexos_ServTemp)
            Else
                Me.Anexos_ServTemp = SetByteAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "Anexo_ServTemp"
    Public Overridable Property s_Anexo_ServTemp() As String
        Get
            If Me.IsColumnNull("Anexo_ServTemp") Then
                Return String.Empty
            Else
                Return GetByteAsString(Me.fields.Anexo_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.Anexo_ServTemp)
            Else
                Me.Anexo_ServTemp = SetByteAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "Contrato_ServTemp"
    ''' <summary>
    ''' Integer column using the same helpers as Cotacao_ServTemp.
    ''' </summary>
    Public Overridable Property s_Contrato_ServTemp() As String
        Get
            If Me.IsColumnNull("Contrato_ServTemp") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(Me.fields.Contrato_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.Contrato_ServTemp)
            Else
                Me.Contrato_ServTemp = SetIntegerAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "NumAditivo_ServTemp"
    Public Overridable Property s_NumAditivo_ServTemp() As String
        Get
            If Me.IsColumnNull("NumAditivo_ServTemp") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(Me.fields.NumAditivo_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.NumAditivo_ServTemp)
            Else
                Me.NumAditivo_ServTemp = SetIntegerAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "DtInicio_ServTemp"
    Public Overridable Property s_DtInicio_ServTemp() As String
        Get
            If Me.IsColumnNull("DtInicio_ServTemp") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(Me.fields.DtInicio_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.DtInicio_ServTemp)
            Else
                Me.DtInicio_ServTemp = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "DtInicioOrig_ServTemp"
    Public Overridable Property s_DtInicioOrig_ServTemp() As String
        Get
            If Me.IsColumnNull("DtInicioOrig_ServTemp") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(Me.fields.DtInicioOrig_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.DtInicioOrig_ServTemp)
            Else
                Me.DtInicioOrig_ServTemp = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "CategMovFin_ServTemp"
    Public Overridable Property s_CategMovFin_ServTemp() As String
        Get
            If Me.IsColumnNull("CategMovFin_ServTemp") Then
                Return String.Empty
            Else
                Return GetStringAsString(Me.fields.CategMovFin_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.CategMovFin_ServTemp)
            Else
                Me.CategMovFin_ServTemp = SetStringAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "Especificacao_ServTemp"
    Public Overridable Property s_Especificacao_ServTemp() As String
        Get
            If Me.IsColumnNull("Especificacao_ServTemp") Then
                Return String.Empty
            Else
                Return GetStringAsString(Me.fields.Especificacao_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.Especificacao_ServTemp)
            Else
                Me.Especificacao_ServTemp = SetStringAsString(Value)
            End If
        End Set
    End Property
#End Region
#Region "TipoFrete_ServTemp"
    ''' <summary>
    ''' Last column in the set: Byte-typed, with the same empty-string-to-NULL rule as the others.
    ''' </summary>
    Public Overridable Property s_TipoFrete_ServTemp() As String
        Get
            If Me.IsColumnNull("TipoFrete_ServTemp") Then
                Return String.Empty
            Else
                Return GetByteAsString(Me.fields.TipoFrete_ServTemp)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(Me.fields.TipoFrete_ServTemp)
            Else
                Me.TipoFrete_ServTemp = SetByteAsString(Value)
            End If
        End Set
    End Property
#End Region
#End Region



#End Region

#Region "WhereClause"
    ''' <summary>
    ''' Builds the filter object on first access and caches it in _whereClause. Later calls return
    ''' the same instance, so any state set on it stays for this entity.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' The lazy check means the WhereClause is constructed with a reference to this entity
            ' only when it is first needed.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property


#End Region 'WhereClause


#Region "Aggregate Clause"
    ''' <summary>
    ''' Same lazy caching as Where: one AggregateClause per entity, created on first use and stored
    ''' in _aggregateClause.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#End Region 'Aggregate Clause

#Region "Save"
    ''' <summary>
    ''' Builds a parameterized INSERT with one column and one placeholder per parameter that
    ''' CreateParameters adds. The column list and the value list come from the same loop, so they
    ''' always have the same length and order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        ' Both builders collect a trailing comma after each item, which is trimmed when the SQL
        ' text is assembled.
        Dim names = New StringBuilder
        Dim values = New StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Must run before the loop, because the column list is taken entirely from the command's
        ' parameter collection.
        Me.CreateParameters(cmd)

        ' Placeholders are positional "?" markers, so the order of the parameters in the
        ' collection is the order in which values are bound to columns.
        For Each parm As UAUADODB.Parameter In cmd.Parameters
            names.Append("[")
            ' Replace removes every "@" in the name, not just a leading one; the rest becomes the
            ' bracketed column name, for example "@Obs_ServTemp" becomes "[Obs_ServTemp]".
            names.Append(parm.Name.Replace("@", ""))
            names.Append("],")

            ' One "?" per parameter keeps the VALUES list the same length as the column list.
            values.Append("?,")
        Next

        ' With parameters @A and @B, names is "[A],[B]," and values is "?,?,"; trimming one
        ' character gives INSERT INTO [source] ([A],[B]) VALUES (?,?). With no parameters, Length
        ' - 1 is -1 and StringBuilder.ToString throws ArgumentOutOfRangeException, so
        ' CreateParameters must add at least one.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, names.ToString(0, names.Length - 1), values.ToString(0, values.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Builds the UPDATE command the same way as the insert, but GetSQLUpdate produces the
    ''' statement text from the parameters.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Parameters are created first because GetSQLUpdate receives the filled collection and
        ' builds the SQL from it.
        Me.CreateParameters(cmd)
        ' The command text is set only after the parameters exist, so the statement and its bound
        ' values come from the same collection.
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Builds a DELETE for the current row that binds only the four key parameters rather than
    ''' every column.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sql As New StringBuilder

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The four key parameters are appended in this fixed order; the WHERE text from
        ' GetWherePrimaryKey is used with them, so the two must agree on which keys are bound.
        cmd.Parameters.Append(Parameters.Empresa_ServTemp)
        cmd.Parameters.Append(Parameters.NumPedido_ServTemp)
        cmd.Parameters.Append(Parameters.Obra_ServTemp)
        cmd.Parameters.Append(Parameters.Serv_ServTemp)

        ' Called after the four parameters are in place, so it receives the command with its key
        ' parameters set. Its text is placed before the DELETE statement.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The DELETE is appended to the declaration text with &=, so the command runs both in one
        ' batch; the table name comes from QuerySource, as in the insert.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey

        Return cmd
    End Function

#End Region


End Class
