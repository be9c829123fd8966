' Builds the ADO text commands that insert, update and delete rows of the table named by
' QuerySource, and gives string-typed access to that row's columns. GetInsertCommand turns the
' parameters that CreateParameters attaches into a bracketed column list with matching positional
' placeholders. GetUpdateCommand hands its parameter collection to GetSQLUpdate, and
' GetDeleteCommand binds only the NumPpr_rpd and NumPrpg_rpd parameters before adding the
' primary-key condition. Where and Aggregate each build their helper on first read and then return
' the instance cached in _whereClause or _aggregateClause. Each s_ property reads a database null
' as String.Empty, writes an empty string back as null, and otherwise converts through a
' base-class helper into the typed property of the same name.
Imports System.Text

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _PropostaRecebePgtoDiv
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Private Declarations"
    ' used by the Chained Property
#End Region

#Region "Do Insert, Update, Delete, Load, LoadByPrimaryKey, Save, etc Methods"
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmdInsert As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim sbFields As New StringBuilder
        Dim sbValues As New StringBuilder
        ' adCmdText makes ADO send CommandText as literal SQL, which is what the formatted INSERT
        ' statement built below is.
        cmdInsert.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' CreateParameters must run before the loop, because both the column list and the number
        ' of placeholders are read from the parameters it appends to the command.
        Me.CreateParameters(cmdInsert)
        Dim p As UAUADODB.Parameter
        ' Each column name and its "?" are appended in the same pass, so the Nth column lines up
        ' with the Nth placeholder, and ADO binds positional markers in collection order.
        ' Reordering the parameters reorders the columns with them.
        For Each p In cmdInsert.Parameters
            sbFields.Append("[")
            sbFields.Append(p.Name.Replace("@", ""))
            sbFields.Append("],")
            sbValues.Append("?,")
        Next
        ' Both builders end in a trailing comma, which ToString(0, Length - 1) drops. With
        ' parameters @NumPpr_rpd and @Cap_rpd the text becomes INSERT INTO [source]
        ' ([NumPpr_rpd],[Cap_rpd]) VALUES (?,?) followed by two spaces. If CreateParameters adds
        ' no parameters, Length - 1 is -1 and ToString throws ArgumentOutOfRangeException.
        cmdInsert.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbFields.ToString(0, sbFields.Length - 1), sbValues.ToString(0, sbValues.Length - 1))
        Return cmdInsert
    End Function


    ''' <summary>
    ''' Unlike the insert path, this method does not build the SQL itself. GetSQLUpdate produces the
    ''' text from the parameter collection, so the mapping of columns to parameters for updates is
    ''' decided there.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmdUpdate As UAUADODB.Command = New UAUADODB.CommandClass()
        cmdUpdate.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Parameters are created first because GetSQLUpdate receives cmdUpdate.Parameters and
        ' builds the statement from what is already in it.
        Me.CreateParameters(cmdUpdate)
        cmdUpdate.CommandText = Me.GetSQLUpdate(cmdUpdate.Parameters)
        Return cmdUpdate
    End Function

    ''' <summary>
    ''' Only the two key parameters are bound, so the delete depends solely on NumPpr_rpd and
    ''' NumPrpg_rpd and ignores every other column value the entity currently holds.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sbFields As New StringBuilder
        Dim cmdDelete As UAUADODB.Command = New UAUADODB.CommandClass()
        cmdDelete.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The parameters are appended before CommandText is assigned, because the next step
        ' derives the start of the text from the command's current parameter collection.
        cmdDelete.Parameters.Append(Parameters.NumPpr_rpd)
        cmdDelete.Parameters.Append(Parameters.NumPrpg_rpd)
        cmdDelete.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmdDelete)
        ' The += keeps the text derived from the parameters ahead of the DELETE statement, so both
        ' go out as one command text. Using = instead would discard that prefix.
        cmdDelete.CommandText += "DELETE FROM [" & QuerySource & "] WHERE " & Me.GetWherePrimaryKey

        Return cmdDelete
    End Function

#End Region

#Region "Where Clause"

    ''' <summary>
    ''' The WhereClause is created on first read and then cached, so every later read returns the
    ''' same object and any conditions set on it stay on this entity for the life of that instance.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' The Nothing test means the helper is built once per entity instance. Me is passed so
            ' the clause operates on this entity.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

#End Region

#Region "Aggregate Clause"

    ''' <summary>
    ''' Uses the same create-once pattern as Where, caching an AggregateClause bound to this entity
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

#End Region

#Region "String Properties"
    ''' <summary>
    ''' A null column reads as String.Empty; otherwise the stored double is formatted by
    ''' GetDoubleAsString. A write of String.Empty stores null, and any other text is parsed by
    ''' SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_PercentJurComp_rpd() As String
        Get
            ' The null test uses the column name as a string, while the read below uses
            ' fields.PercentJurComp_rpd together with the same name. Both must refer to the same
            ' column for the null check to guard the value that is read.
            If Me.IsColumnNull("PercentJurComp_rpd") Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.PercentJurComp_rpd, "PercentJurComp_rpd"))
        End Get
        Set(value As String)
            ' VB string equality treats Nothing as equal to an empty string, so assigning Nothing
            ' also takes the null branch. A blank such as " " is not empty and goes to the
            ' converter instead.
            If String.Empty = value Then
                Me.SetColumnNull("PercentJurComp_rpd")
            Else
                ' The value is assigned through the typed PercentJurComp_rpd property rather than
                ' the field store, so whatever that property does on assignment also happens here.
                Me.PercentJurComp_rpd = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Applies the same null and empty-string mapping as s_PercentJurComp_rpd to the
    ''' PercentJurAtr_rpd double column.
    ''' </summary>
    Public Overridable Property s_PercentJurAtr_rpd() As String
        Get
            If Me.IsColumnNull("PercentJurAtr_rpd") Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.PercentJurAtr_rpd, "PercentJurAtr_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("PercentJurAtr_rpd")
            Else
                Me.PercentJurAtr_rpd = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PercentMultaAtr_rpd() As String
        Get
            If Me.IsColumnNull("PercentMultaAtr_rpd") Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.PercentMultaAtr_rpd, "PercentMultaAtr_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("PercentMultaAtr_rpd")
            Else
                Me.PercentMultaAtr_rpd = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PercentAcres_rpd() As String
        Get
            If Me.IsColumnNull("PercentAcres_rpd") Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.PercentAcres_rpd, "PercentAcres_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("PercentAcres_rpd")
            Else
                Me.PercentAcres_rpd = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PercentDesc_rpd() As String
        Get
            If Me.IsColumnNull("PercentDesc_rpd") Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.PercentDesc_rpd, "PercentDesc_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("PercentDesc_rpd")
            Else
                Me.PercentDesc_rpd = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' PercentCorrAtr_rpd follows the double pattern as well. Clearing it requires passing
    ''' String.Empty (or Nothing), since a text such as "0" stores zero rather than null.
    ''' </summary>
    Public Overridable Property s_PercentCorrAtr_rpd() As String
        Get
            If Me.IsColumnNull("PercentCorrAtr_rpd") Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.PercentCorrAtr_rpd, "PercentCorrAtr_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("PercentCorrAtr_rpd")
            Else
                Me.PercentCorrAtr_rpd = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Cap_rpd is handled as text, so GetStringAsString and SetStringAsString replace the double
    ''' converters used by the Percent properties. Because the empty check runs first, an empty
    ''' string can never be stored through this setter; it always becomes null.
    ''' </summary>
    Public Overridable Property s_Cap_rpd() As String
        Get
            If Me.IsColumnNull("Cap_rpd") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.Cap_rpd, "Cap_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Cap_rpd")
            Else
                Me.Cap_rpd = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This and the other Cap string properties that follow share the Cap_rpd pattern, including
    ''' the rule that "" becomes null rather than an empty value.
    ''' </summary>
    Public Overridable Property s_CapCorrecaoAtr_rpd() As String
        Get
            If Me.IsColumnNull("CapCorrecaoAtr_rpd") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.CapCorrecaoAtr_rpd, "CapCorrecaoAtr_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("CapCorrecaoAtr_rpd")
            Else
                Me.CapCorrecaoAtr_rpd = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapJuros_rpd() As String
        Get
            If Me.IsColumnNull("CapJuros_rpd") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.CapJuros_rpd, "CapJuros_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("CapJuros_rpd")
            Else
                Me.CapJuros_rpd = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapCorrecao_rpd() As String
        Get
            If Me.IsColumnNull("CapCorrecao_rpd") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.CapCorrecao_rpd, "CapCorrecao_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("CapCorrecao_rpd")
            Else
                Me.CapCorrecao_rpd = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapMulta_rpd() As String
        Get
            If Me.IsColumnNull("CapMulta_rpd") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.CapMulta_rpd, "CapMulta_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("CapMulta_rpd")
            Else
                ' As in every setter here, only non-empty text reaches the conversion helper. The
                ' typed CapMulta_rpd property receives its result.
                Me.CapMulta_rpd = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapJurosAtr_rpd() As String
        Get
            If Me.IsColumnNull("CapJurosAtr_rpd") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.CapJurosAtr_rpd, "CapJurosAtr_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("CapJurosAtr_rpd")
            Else
                Me.CapJurosAtr_rpd = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapAcrescimo_rpd() As String
        Get
            If Me.IsColumnNull("CapAcrescimo_rpd") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.CapAcrescimo_rpd, "CapAcrescimo_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("CapAcrescimo_rpd")
            Else
                Me.CapAcrescimo_rpd = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapDesconto_rpd() As String
        Get
            If Me.IsColumnNull("CapDesconto_rpd") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.CapDesconto_rpd, "CapDesconto_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("CapDesconto_rpd")
            Else
                Me.CapDesconto_rpd = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapDescontoAntec_rpd() As String
        Get
            If Me.IsColumnNull("CapDescontoAntec_rpd") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.CapDescontoAntec_rpd, "CapDescontoAntec_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("CapDescontoAntec_rpd")
            Else
                Me.CapDescontoAntec_rpd = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapTaxaBol_rpd() As String
        Get
            If Me.IsColumnNull("CapTaxaBol_rpd") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.CapTaxaBol_rpd, "CapTaxaBol_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("CapTaxaBol_rpd")
            Else
                Me.CapTaxaBol_rpd = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapDescontoCusta_rpd() As String
        Get
            If Me.IsColumnNull("CapDescontoCusta_rpd") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.CapDescontoCusta_rpd, "CapDescontoCusta_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("CapDescontoCusta_rpd")
            Else
                Me.CapDescontoCusta_rpd = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapDescontoCondicional_rpd() As String
        Get
            If Me.IsColumnNull("CapDescontoCondicional_rpd") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.CapDescontoCondicional_rpd, "CapDescontoCondicional_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("CapDescontoCondicional_rpd")
            Else
                Me.CapDescontoCondicional_rpd = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapRepasse_rpd() As String
        Get
            If Me.IsColumnNull("CapRepasse_rpd") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.CapRepasse_rpd, "CapRepasse_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("CapRepasse_rpd")
            Else
                Me.CapRepasse_rpd = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' PercentDescAntec_rpd returns to the double converters, so the text it accepts is whatever
    ''' SetDoubleAsString can parse.
    ''' </summary>
    Public Overridable Property s_PercentDescAntec_rpd() As String
        Get
            If Me.IsColumnNull("PercentDescAntec_rpd") Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.PercentDescAntec_rpd, "PercentDescAntec_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("PercentDescAntec_rpd")
            Else
                Me.PercentDescAntec_rpd = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' PercentJurCompEmb_rpd is read and written through the double helpers, with null and
    ''' String.Empty mapped to each other in both directions.
    ''' </summary>
    Public Overridable Property s_PercentJurCompEmb_rpd() As String
        Get
            If Me.IsColumnNull("PercentJurCompEmb_rpd") Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.PercentJurCompEmb_rpd, "PercentJurCompEmb_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("PercentJurCompEmb_rpd")
            Else
                Me.PercentJurCompEmb_rpd = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PercentCorrEmb_rpd() As String
        Get
            If Me.IsColumnNull("PercentCorrEmb_rpd") Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.PercentCorrEmb_rpd, "PercentCorrEmb_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("PercentCorrEmb_rpd")
            Else
                Me.PercentCorrEmb_rpd = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PercentTaxaBol_rpd() As String
        Get
            If Me.IsColumnNull("PercentTaxaBol_rpd") Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.PercentTaxaBol_rpd, "PercentTaxaBol_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("PercentTaxaBol_rpd")
            Else
                Me.PercentTaxaBol_rpd = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ObraFiscal_rpd is a string column, handled with the same text converters as the Cap
    ''' properties.
    ''' </summary>
    Public Overridable Property s_ObraFiscal_rpd() As String
        Get
            If Me.IsColumnNull("ObraFiscal_rpd") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.ObraFiscal_rpd, "ObraFiscal_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ObraFiscal_rpd")
            Else
                Me.ObraFiscal_rpd = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' PercentDescontoCusta_rpd is a double column, using the same converters as the other Percent
    ''' properties.
    ''' </summary>
    Public Overridable Property s_PercentDescontoCusta_rpd() As String
        Get
            If Me.IsColumnNull("PercentDescontoCusta_rpd") Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.PercentDescontoCusta_rpd, "PercentDescontoCusta_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("PercentDescontoCusta_rpd")
            Else
                Me.PercentDescontoCusta_rpd = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PercentDescontoImposto_rpd() As String
        Get
            If Me.IsColumnNull("PercentDescontoImposto_rpd") Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.PercentDescontoImposto_rpd, "PercentDescontoImposto_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("PercentDescontoImposto_rpd")
            Else
                Me.PercentDescontoImposto_rpd = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' HistLancRec_rpd is stored as text. A null column and an empty string look the same to a
    ''' caller of this getter.
    ''' </summary>
    Public Overridable Property s_HistLancRec_rpd() As String
        Get
            If Me.IsColumnNull("HistLancRec_rpd") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.HistLancRec_rpd, "HistLancRec_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("HistLancRec_rpd")
            Else
                Me.HistLancRec_rpd = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DataContabil_rpd is the only date column in this region. Reads format it with
    ''' GetDateTimeAsString, and writes parse the text with SetDateTimeAsString, so accepted input
    ''' is whatever that helper can parse. An empty string clears the date to null.
    ''' </summary>
    Public Overridable Property s_DataContabil_rpd() As String
        Get
            If Me.IsColumnNull("DataContabil_rpd") Then
                Return String.Empty
            End If
            Return Me.GetDateTimeAsString(Me.GetField(fields.DataContabil_rpd, "DataContabil_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("DataContabil_rpd")
            Else
                Me.DataContabil_rpd = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValorPrincipalPrice_rpd is handled as a double through GetDoubleAsString and
    ''' SetDoubleAsString, like the Percent columns.
    ''' </summary>
    Public Overridable Property s_ValorPrincipalPrice_rpd() As String
        Get
            If Me.IsColumnNull("ValorPrincipalPrice_rpd") Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.ValorPrincipalPrice_rpd, "ValorPrincipalPrice_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ValorPrincipalPrice_rpd")
            Else
                Me.ValorPrincipalPrice_rpd = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValorJurosPrice_rpd uses the same double mapping as ValorPrincipalPrice_rpd.
    ''' </summary>
    Public Overridable Property s_ValorJurosPrice_rpd() As String
        Get
            If Me.IsColumnNull("ValorJurosPrice_rpd") Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.ValorJurosPrice_rpd, "ValorJurosPrice_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ValorJurosPrice_rpd")
            Else
                Me.ValorJurosPrice_rpd = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' PercentDescontoCondicional_rpd follows the double pattern, with null read as String.Empty
    ''' and String.Empty written as null.
    ''' </summary>
    Public Overridable Property s_PercentDescontoCondicional_rpd() As String
        Get
            If Me.IsColumnNull("PercentDescontoCondicional_rpd") Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.PercentDescontoCondicional_rpd, "PercentDescontoCondicional_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("PercentDescontoCondicional_rpd")
            Else
                Me.PercentDescontoCondicional_rpd = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' NumMdr_rpd is the only integer column in this region. Reads use GetIntegerAsString and
    ''' writes use SetIntegerAsString, with the same rule that an empty string means null.
    ''' </summary>
    Public Overridable Property s_NumMdr_rpd() As String
        Get
            If Me.IsColumnNull("NumMdr_rpd") Then
                Return String.Empty
            End If
            Return Me.GetIntegerAsString(Me.GetField(fields.NumMdr_rpd, "NumMdr_rpd"))
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumMdr_rpd")
            Else
                ' Non-empty text is converted by SetIntegerAsString and assigned through the typed
                ' NumMdr_rpd property, the same route every other setter in this region takes for
                ' its column.
                Me.NumMdr_rpd = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

#End Region

End Class
