' Exposes each column of this entity as text, maps empty text to a database null, and builds the
' ADO insert, update and delete commands used to store the entity. To read, every s_ property
' checks IsColumnNull first and then passes the raw value from GetField through a type-specific
' Get...AsString helper. To write, it either calls SetColumnNull or converts the text with the
' matching Set...AsString helper and assigns the typed property of the same base name. Where and
' Aggregate are created on first use and cached in _whereClause and _aggregateClause, so they keep
' their state across calls on one entity. The insert and update commands both need
' CreateParameters to fill the command's parameter collection before any SQL text is built from
' it, while the delete binds only the key parameter.
Imports System.Data.SqlTypes
Imports System.Text

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _CapacitacaoRH
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Storage Implementation"

    ''' <summary>
    ''' Every column property below follows the same pattern. The text reads and writes the typed
    ''' column, and empty text stands for a database null in both directions. Because of this, an
    ''' empty string can never be stored as a real value in any of these columns.
    ''' </summary>
    Public Overridable Property s_TipoEmissao_CapRH As String
        Get
            ' The null check runs before GetField so a null column never reaches the typed
            ' converter; empty text is returned instead.
            If MyBase.IsColumnNull("TipoEmissao_CapRH") Then
                Return String.Empty
            Else
                ' GetField is given both the fields entry and the literal column name. The same
                ' literal also appears in IsColumnNull and SetColumnNull, so all three must name
                ' the same column or null checks and reads will disagree.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoEmissao_CapRH, "TipoEmissao_CapRH"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string "=" treats Nothing as equal to empty text, so assigning Nothing also sets
            ' the column to null.
            If String.Empty = Value Then
                ' The null path goes only through SetColumnNull by name, so the typed
                ' TipoEmissao_CapRH setter is not called when the column is cleared.
                MyBase.SetColumnNull("TipoEmissao_CapRH")
            Else
                ' Non-empty text goes through SetStringAsString into the typed TipoEmissao_CapRH
                ' property, not straight into the column.
                TipoEmissao_CapRH = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    '
    ' Novo campo data do documento de emissao CTPS
    '
    Public Overridable Property s_DataEmissaoCT_CapRH As String
        Get
            If MyBase.IsColumnNull("DataEmissaoCT_CapRH") Then
                Return String.Empty
            Else
                ' The text returned comes from GetDateTimeAsString applied to the stored value,
                ' not from the text last assigned.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataEmissaoCT_CapRH, "DataEmissaoCT_CapRH"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Only exactly empty text means null. A value such as a single space is not empty, so
            ' it is passed to SetDateTimeAsString rather than clearing the date.
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataEmissaoCT_CapRH")
            Else
                ' The typed DataEmissaoCT_CapRH property receives whatever SetDateTimeAsString
                ' returns for the text, so that helper decides which date formats are accepted.
                DataEmissaoCT_CapRH = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_OcorrenciaSefip_CapRH As String
        Get
            If MyBase.IsColumnNull("OcorrenciaSefip_CapRH") Then
                Return String.Empty
            Else
                ' This column uses the string helpers, so a stored value comes back as text and a
                ' null comes back empty.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.OcorrenciaSefip_CapRH, "OcorrenciaSefip_CapRH"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("OcorrenciaSefip_CapRH")
            Else
                ' Text made only of spaces is not empty, so it is kept as a value through
                ' SetStringAsString instead of clearing the column.
                OcorrenciaSefip_CapRH = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_MotivoEstabilidade_CapRh As String
        Get
            ' This column name ends in the lower-case Rh. The literal here and the ones in
            ' GetField and SetColumnNull must keep that exact spelling, matching the fields entry.
            If MyBase.IsColumnNull("MotivoEstabilidade_CapRh") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.MotivoEstabilidade_CapRh, "MotivoEstabilidade_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("MotivoEstabilidade_CapRh")
            Else
                MotivoEstabilidade_CapRh = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a date column handled like DataEmissaoCT_CapRH: empty text stands for null in both
    ''' directions.
    ''' </summary>
    Public Overridable Property s_DataTermEstab_CapRh As String
        Get
            If MyBase.IsColumnNull("DataTermEstab_CapRh") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataTermEstab_CapRh, "DataTermEstab_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Empty text clears the date. Any other text goes to SetDateTimeAsString and then to
            ' the typed DataTermEstab_CapRh property.
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataTermEstab_CapRh")
            Else
                DataTermEstab_CapRh = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumEndBeneficio_CapRh As String
        Get
            If MyBase.IsColumnNull("NumEndBeneficio_CapRh") Then
                Return String.Empty
            Else
                ' This column is read and written through the short helpers, so its text is the
                ' string form of a short value rather than the text of the last assignment.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumEndBeneficio_CapRh, "NumEndBeneficio_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumEndBeneficio_CapRh")
            Else
                ' The text "0" is not empty, so it is converted and stored as a zero value. Only
                ' empty text produces null, which keeps zero and null distinct.
                NumEndBeneficio_CapRh = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_MatriculaBeneficio_CapRh As String
        Get
            If MyBase.IsColumnNull("MatriculaBeneficio_CapRh") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.MatriculaBeneficio_CapRh, "MatriculaBeneficio_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                ' For this string column, non-empty text is converted by SetStringAsString and
                ' assigned to the typed MatriculaBeneficio_CapRh property.
                MyBase.SetColumnNull("MatriculaBeneficio_CapRh")
            Else
                MatriculaBeneficio_CapRh = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_RegimeJornada_CapRh As String
        Get
            If MyBase.IsColumnNull("RegimeJornada_CapRh") Then
                Return String.Empty
            Else
                ' The byte helpers handle this column, so its text stands for a single-byte value
                ' produced by GetByteAsString.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.RegimeJornada_CapRh, "RegimeJornada_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("RegimeJornada_CapRh")
            Else
                ' Non-empty text is converted by SetByteAsString before it is assigned. Whether
                ' text outside the byte range, such as "300", is accepted depends on that helper,
                ' not on this setter.
                RegimeJornada_CapRh = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumHorTr_CapRh As String
        Get
            If MyBase.IsColumnNull("NumHorTr_CapRh") Then
                Return String.Empty
            Else
                ' Read through GetIntegerAsString, the only integer-typed column in this file.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumHorTr_CapRh, "NumHorTr_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumHorTr_CapRh")
            Else
                NumHorTr_CapRh = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_FeriasColetivas_CapRh As String
        Get
            If MyBase.IsColumnNull("FeriasColetivas_CapRh") Then
                Return String.Empty
            Else
                ' Boolean columns read back through GetBooleanAsString, so a stored false is
                ' returned as that helper's text for false and never as empty text. Empty text is
                ' reserved for null.
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.FeriasColetivas_CapRh, "FeriasColetivas_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("FeriasColetivas_CapRh")
            Else
                ' SetBooleanAsString decides which texts count as true or false. This setter only
                ' separates empty text, which clears the column, from everything else.
                FeriasColetivas_CapRh = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpAdmissao_CapRH As String
        Get
            If MyBase.IsColumnNull("EmpAdmissao_CapRH") Then
                Return String.Empty
            Else
                ' Read through the short helpers, like NumEndBeneficio_CapRh.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpAdmissao_CapRH, "EmpAdmissao_CapRH"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("EmpAdmissao_CapRH")
            Else
                EmpAdmissao_CapRH = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObraAdmissao_CapRH As String
        Get
            If MyBase.IsColumnNull("ObraAdmissao_CapRH") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraAdmissao_CapRH, "ObraAdmissao_CapRH"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ObraAdmissao_CapRH")
            Else
                ' Assigns the converted text to the typed ObraAdmissao_CapRH property. Clearing
                ' goes through SetColumnNull with the same column name instead.
                ObraAdmissao_CapRH = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_BancoHora_CapRh As String
        Get
            If MyBase.IsColumnNull("BancoHora_CapRh") Then
                Return String.Empty
            Else
                ' This is a byte column like RegimeJornada_CapRh, and its null state is tested by
                ' name before GetField is reached.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.BancoHora_CapRh, "BancoHora_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("BancoHora_CapRh")
            Else
                BancoHora_CapRh = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ContabilizaPagadora_CapRh As String
        Get
            If MyBase.IsColumnNull("ContabilizaPagadora_CapRh") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ContabilizaPagadora_CapRh, "ContabilizaPagadora_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ContabilizaPagadora_CapRh")
            Else
                ' Uses the same Boolean conversion as FeriasColetivas_CapRh. Empty text clears the
                ' column rather than storing false.
                ContabilizaPagadora_CapRh = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_IndicaCalculoIRRF_CapRh As String
        Get
            If MyBase.IsColumnNull("IndicaCalculoIRRF_CapRh") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.IndicaCalculoIRRF_CapRh, "IndicaCalculoIRRF_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("IndicaCalculoIRRF_CapRh")
            Else
                ' Uses the byte conversion as in BancoHora_CapRh. Empty text clears the column.
                IndicaCalculoIRRF_CapRh = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "String Properties"

    Public Overridable Property s_Estagiario_CapRH As String
        Get
            If MyBase.IsColumnNull("Estagiario_CapRH") Then
                Return String.Empty
            Else
                ' Although it sits under String Properties, this column uses the Boolean helpers
                ' like the Boolean columns above.
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Estagiario_CapRH, "Estagiario_CapRH"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Estagiario_CapRH")
            Else
                Estagiario_CapRH = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ContConfederativa_CapRh As String
        Get
            If MyBase.IsColumnNull("ContConfederativa_CapRh") Then
                Return String.Empty
            Else
                ' This is a byte column, and both read and write follow the same null-as-empty
                ' rule.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.ContConfederativa_CapRh, "ContConfederativa_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ContConfederativa_CapRh")
            Else
                ContConfederativa_CapRh = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ContAssociativa_CapRh As String
        Get
            If MyBase.IsColumnNull("ContAssociativa_CapRh") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.ContAssociativa_CapRh, "ContAssociativa_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ContAssociativa_CapRh")
            Else
                ' Converted through SetByteAsString and assigned to the typed
                ' ContAssociativa_CapRh property.
                ContAssociativa_CapRh = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcAlimFGTSRes_CapRh As String
        Get
            If MyBase.IsColumnNull("PorcAlimFGTSRes_CapRh") Then
                Return String.Empty
            Else
                ' This is the only column in this file read through GetDoubleAsString, so its text
                ' is whatever that helper produces for the stored double.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcAlimFGTSRes_CapRh, "PorcAlimFGTSRes_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("PorcAlimFGTSRes_CapRh")
            Else
                ' Text such as "8.5" goes to SetDoubleAsString, so that helper interprets the
                ' decimal separator. Empty text clears the column instead of storing zero.
                PorcAlimFGTSRes_CapRh = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoContrato_CapRh As String
        Get
            If MyBase.IsColumnNull("TipoContrato_CapRh") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoContrato_CapRh, "TipoContrato_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TipoContrato_CapRh")
            Else
                TipoContrato_CapRh = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodDep_CapRh As String
        Get
            If MyBase.IsColumnNull("CodDep_CapRh") Then
                Return String.Empty
            Else
                ' Any non-empty text, including spaces, is stored as a value through
                ' SetStringAsString on write.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodDep_CapRh, "CodDep_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodDep_CapRh")
            Else
                CodDep_CapRh = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodMovRes_CapRH As String
        Get
            If MyBase.IsColumnNull("CodMovRes_CapRH") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.CodMovRes_CapRH, "CodMovRes_CapRH"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodMovRes_CapRH")
            Else
                ' Uses the byte conversion, as for TipoContrato_CapRh above.
                CodMovRes_CapRH = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_CapRh As String
        Get
            If MyBase.IsColumnNull("DataAlt_CapRh") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_CapRh, "DataAlt_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataAlt_CapRh")
            Else
                ' Empty text clears the date. Other text is converted by SetDateTimeAsString and
                ' assigned to the typed DataAlt_CapRh property.
                DataAlt_CapRh = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_CapRh As String
        Get
            If MyBase.IsColumnNull("UsrAlt_CapRh") Then
                Return String.Empty
            Else
                ' A null column returns empty text, which is the same text that, when assigned,
                ' would have stored null.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_CapRh, "UsrAlt_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrAlt_CapRh")
            Else
                UsrAlt_CapRh = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpresaProc_CapRh As String
        Get
            If MyBase.IsColumnNull("EmpresaProc_CapRh") Then
                Return String.Empty
            Else
                ' This is a short column like EmpAdmissao_CapRH, read through GetShortAsString.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaProc_CapRh, "EmpresaProc_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("EmpresaProc_CapRh")
            Else
                EmpresaProc_CapRh = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObraProc_CapRh As String
        Get
            If MyBase.IsColumnNull("ObraProc_CapRh") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraProc_CapRh, "ObraProc_CapRh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ObraProc_CapRh")
            Else
                ' Non-empty text is stored through SetStringAsString into the typed ObraProc_CapRh
                ' property.
                ObraProc_CapRh = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Created on first use and kept in _whereClause, so later calls return that same instance and
    ''' any conditions already added to it.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' The clause is built with Me, so it is tied to this entity instance.
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created on first use and cached like Where, so every caller shares one AggregateClause per
    ''' entity.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                ' Built with Me, in the same way as the Where clause.
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#End Region

#Region "Fields Struct"

#End Region

    ''' <summary>
    ''' The column list and the placeholder list are both built from the parameters CreateParameters
    ''' appends, in that order. ADO binds "?" placeholders by position, so the two lists line up
    ''' one-to-one with the parameter collection.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        ' A new command is created on each call, so parameters from earlier commands are not
        ' reused.
        Dim sqlQuery As UAUADODB.Command = (New UAUADODB.CommandClass())
        Dim fields As StringBuilder = New StringBuilder()
        Dim values As StringBuilder = New StringBuilder()

        sqlQuery.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' CreateParameters must run before the loop, because the loop reads the parameters it
        ' appends to sqlQuery.Parameters.
        CreateParameters(sqlQuery)

        Dim parameter As UAUADODB.Parameter
        For Each parameter In sqlQuery.Parameters
            ' Each name is bracketed with every at sign removed, so a parameter named @Num_CapRH
            ' becomes the column [Num_CapRH]. Parameter names must therefore match column names
            ' apart from the at sign.
            fields.Append("[")
            'parameter.Name. String replace "@"
            fields.Append(parameter.Name.Replace("@", ""))
            fields.Append("]")
            fields.Append(",")
            ' One placeholder is added in the same pass as each column, which keeps the two counts
            ' equal.
            values.Append("?")
            values.Append(",")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. For example, parameters @A and @B give
        ' "[A],[B]" and "?,?". With no parameters, Length is 0 and the call throws
        ' ArgumentOutOfRangeException, so CreateParameters must append at least one parameter.
        sqlQuery.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, fields.ToString(0, fields.Length - 1), values.ToString(0, values.Length - 1))

        ' No connection is assigned here, so the command carries only its text, type and
        ' parameters.
        Return sqlQuery

    End Function

    ''' <summary>
    ''' The update text is built from the same parameter set CreateParameters produces for the
    ''' insert, so both commands follow the same column list.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        ' A fresh command is created per call, as in GetInsertCommand.
        Dim sqlQuery As UAUADODB.Command = (New UAUADODB.CommandClass())

        sqlQuery.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(sqlQuery)

        ' GetSQLUpdate receives the filled collection, so CreateParameters must have run first, as
        ' it does on the line above.
        sqlQuery.CommandText = GetSQLUpdate(sqlQuery.Parameters)

        Return sqlQuery

    End Function

    ''' <summary>
    ''' Unlike insert and update, this does not call CreateParameters, so none of the non-key
    ''' parameters are bound.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim fields As New StringBuilder()
        Dim sqlQuery As UAUADODB.Command = (New UAUADODB.CommandClass())

        sqlQuery.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only the key parameter Num_CapRH is bound to the delete command.
        sqlQuery.Parameters.Append(Parameters.Num_CapRH)
        ' The parameter declarations go first in the command text. The DELETE is appended after
        ' them with +=, so assigning with = instead would drop the declarations.
        sqlQuery.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(sqlQuery)

        ' Takes the table name from QuerySource, the same source the insert uses.
        sqlQuery.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

        ' The returned command holds the parameter declarations, the DELETE statement and the
        ' single Num_CapRH parameter.
        Return sqlQuery

    End Function

End Class
