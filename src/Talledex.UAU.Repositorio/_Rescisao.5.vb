' Maps one table row onto string-typed accessors and builds the ADO commands that insert, update
' and delete it. Each s_ property turns a null column into String.Empty and an empty string back
' into a null column, and converts every other value through a type-specific helper on the base
' entity. Insert and update both get their parameters from CreateParameters and derive the SQL
' text from that parameter collection, so the column list, placeholders and bound values stay in
' the same order. Delete binds only Num_Res and NumCapRH_Res and relies on GetWherePrimaryKey for
' the matching condition. The Where and Aggregate clause objects are created lazily and cached in
' _whereClause and _aggregateClause.
Option Strict Off
Option Explicit On
Imports System
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _Rescisao
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Creates the WhereClause, bound to this entity, on first access and stores it in
    ''' _whereClause, so every later read returns that same object rather than a fresh one.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' The clause receives Me, so it is tied to this particular entity instance.
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Follows the same lazy pattern as Where: the AggregateClause is built once, bound to this
    ''' entity, and the cached _aggregateClause is returned afterwards.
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

#Region "Data Properties"
    ''' <summary>
    ''' All the s_ properties below share one pattern. The getter checks IsColumnNull by column
    ''' name, reads the raw value with GetField, which takes both the fields member and the column
    ''' name, and formats it with the matching Get…AsString helper. The setter reverses the process.
    ''' For example, a null ValorProvRemuneracao_Res reads as "", and writing "" back sets the
    ''' column to null again, so nulls survive a round trip through the string view.
    ''' </summary>
    Public Overridable Property s_ValorProvRemuneracao_Res As String
        Get
            If IsColumnNull("ValorProvRemuneracao_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorProvRemuneracao_Res, "ValorProvRemuneracao_Res"))
            End If
        End Get
        Set(value As String)
            ' VB's string = operator treats Nothing as equal to String.Empty, so assigning either
            ' Nothing or "" nulls the column. A value such as " " is not empty and goes to
            ' SetDoubleAsString instead.
            If String.Empty = value Then
                MyBase.SetColumnNull("ValorProvRemuneracao_Res")
            Else
                ' Assigns through the typed ValorProvRemuneracao_Res property rather than touching
                ' storage directly, so whatever that setter does still applies. If
                ' SetDoubleAsString cannot convert the text, that failure surfaces here.
                Me.ValorProvRemuneracao_Res = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-valued column, handled exactly like s_ValorProvRemuneracao_Res.
    ''' </summary>
    Public Overridable Property s_ValorDescRemuneracao_Res As String
        Get
            If IsColumnNull("ValorDescRemuneracao_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorDescRemuneracao_Res, "ValorDescRemuneracao_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValorDescRemuneracao_Res")
            Else
                Me.ValorDescRemuneracao_Res = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorMediasDecTerc_Res As String
        Get
            If IsColumnNull("ValorMediasDecTerc_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorMediasDecTerc_Res, "ValorMediasDecTerc_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValorMediasDecTerc_Res")
            Else
                Me.ValorMediasDecTerc_Res = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column: reads go through GetBooleanAsString and writes through SetBooleanAsString.
    ''' Only an empty string maps to null; any other text is left to that helper to interpret.
    ''' </summary>
    Public Overridable Property s_DescValeTransEntregue_Res As String
        Get
            If IsColumnNull("DescValeTransEntregue_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.DescValeTransEntregue_Res, "DescValeTransEntregue_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("DescValeTransEntregue_Res")
            Else
                Me.DescValeTransEntregue_Res = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double helper, even though the name suggests a count.
    ''' </summary>
    Public Overridable Property s_QtdeDiasUteisTrab_Res As String
        Get
            If IsColumnNull("QtdeDiasUteisTrab_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeDiasUteisTrab_Res, "QtdeDiasUteisTrab_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("QtdeDiasUteisTrab_Res")
            Else
                Me.QtdeDiasUteisTrab_Res = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column. Because "" means null here, an empty text value can never be stored: it
    ''' becomes NULL and reads back as "", so empty and null look the same through this property.
    ''' </summary>
    Public Overridable Property s_CAP_Res As String
        Get
            If IsColumnNull("CAP_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CAP_Res, "CAP_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CAP_Res")
            Else
                Me.CAP_Res = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date column formatted by GetDateTimeAsString. The textual date format accepted on write is
    ''' whatever SetDateTimeAsString parses.
    ''' </summary>
    Public Overridable Property s_DataSefip_Res As String
        Get
            If IsColumnNull("DataSefip_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataSefip_Res, "DataSefip_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("DataSefip_Res")
            Else
                Me.DataSefip_Res = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column using the same null-to-empty mapping as the other monetary fields.
    ''' </summary>
    Public Overridable Property s_ValorFGTSExtrato_Res As String
        Get
            If IsColumnNull("ValorFGTSExtrato_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorFGTSExtrato_Res, "ValorFGTSExtrato_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValorFGTSExtrato_Res")
            Else
                Me.ValorFGTSExtrato_Res = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorMediasFeriasVenc_Res As String
        Get
            If IsColumnNull("ValorMediasFeriasVenc_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorMediasFeriasVenc_Res, "ValorMediasFeriasVenc_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValorMediasFeriasVenc_Res")
            Else
                Me.ValorMediasFeriasVenc_Res = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column using the same rule as s_CAP_Res: empty input is stored as NULL, not as an
    ''' empty string.
    ''' </summary>
    Public Overridable Property s_UsrAprov_Res As String
        Get
            If IsColumnNull("UsrAprov_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAprov_Res, "UsrAprov_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("UsrAprov_Res")
            Else
                Me.UsrAprov_Res = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime helper pair, same as s_DataSefip_Res.
    ''' </summary>
    Public Overridable Property s_DataAprov_Res As String
        Get
            If IsColumnNull("DataAprov_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAprov_Res, "DataAprov_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("DataAprov_Res")
            Else
                Me.DataAprov_Res = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column handled like s_DescValeTransEntregue_Res.
    ''' </summary>
    Public Overridable Property s_Aprovada_Res As String
        Get
            If IsColumnNull("Aprovada_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Aprovada_Res, "Aprovada_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Aprovada_Res")
            Else
                Me.Aprovada_Res = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the Byte helpers, so the text is converted by GetByteAsString and SetByteAsString
    ''' rather than treated as raw content.
    ''' </summary>
    Public Overridable Property s_Anexos_Res As String
        Get
            If IsColumnNull("Anexos_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_Res, "Anexos_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Anexos_Res")
            Else
                Me.Anexos_Res = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column following the shared pattern.
    ''' </summary>
    Public Overridable Property s_QtdeDiasUteis_Res As String
        Get
            If IsColumnNull("QtdeDiasUteis_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeDiasUteis_Res, "QtdeDiasUteis_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("QtdeDiasUteis_Res")
            Else
                Me.QtdeDiasUteis_Res = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column following the shared pattern.
    ''' </summary>
    Public Overridable Property s_DataPrevistaPgto_Res As String
        Get
            If IsColumnNull("DataPrevistaPgto_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPrevistaPgto_Res, "DataPrevistaPgto_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("DataPrevistaPgto_Res")
            Else
                Me.DataPrevistaPgto_Res = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column following the shared pattern.
    ''' </summary>
    Public Overridable Property s_ValorSalBase_Res As String
        Get
            If IsColumnNull("ValorSalBase_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorSalBase_Res, "ValorSalBase_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValorSalBase_Res")
            Else
                Me.ValorSalBase_Res = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column: empty input becomes NULL.
    ''' </summary>
    Public Overridable Property s_CodCargo_Res As String
        Get
            If IsColumnNull("CodCargo_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCargo_Res, "CodCargo_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CodCargo_Res")
            Else
                Me.CodCargo_Res = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column converted by GetIntegerAsString and SetIntegerAsString. Empty input nulls the
    ''' column instead of storing zero.
    ''' </summary>
    Public Overridable Property s_NumFunc_Res As String
        Get
            If IsColumnNull("NumFunc_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumFunc_Res, "NumFunc_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumFunc_Res")
            Else
                Me.NumFunc_Res = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column following the shared pattern.
    ''' </summary>
    Public Overridable Property s_DataFimAviso_Res As String
        Get
            If IsColumnNull("DataFimAviso_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFimAviso_Res, "DataFimAviso_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("DataFimAviso_Res")
            Else
                Me.DataFimAviso_Res = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The four QtdeAvisoPrevio properties starting here all use the Byte helpers, so their string
    ''' values go through byte conversion on write.
    ''' </summary>
    Public Overridable Property s_QtdeAvisoPrevioTrab_Res As String
        Get
            If IsColumnNull("QtdeAvisoPrevioTrab_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.QtdeAvisoPrevioTrab_Res, "QtdeAvisoPrevioTrab_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("QtdeAvisoPrevioTrab_Res")
            Else
                Me.QtdeAvisoPrevioTrab_Res = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_QtdeAvisoPrevioTrabDesc_Res As String
        Get
            If IsColumnNull("QtdeAvisoPrevioTrabDesc_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.QtdeAvisoPrevioTrabDesc_Res, "QtdeAvisoPrevioTrabDesc_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("QtdeAvisoPrevioTrabDesc_Res")
            Else
                Me.QtdeAvisoPrevioTrabDesc_Res = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_QtdeAvisoPrevioTrabInd_Res As String
        Get
            If IsColumnNull("QtdeAvisoPrevioTrabInd_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.QtdeAvisoPrevioTrabInd_Res, "QtdeAvisoPrevioTrabInd_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("QtdeAvisoPrevioTrabInd_Res")
            Else
                Me.QtdeAvisoPrevioTrabInd_Res = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_QtdeAvisoPrevioInd_Res As String
        Get
            If IsColumnNull("QtdeAvisoPrevioInd_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.QtdeAvisoPrevioInd_Res, "QtdeAvisoPrevioInd_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("QtdeAvisoPrevioInd_Res")
            Else
                Me.QtdeAvisoPrevioInd_Res = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column: empty input becomes NULL.
    ''' </summary>
    Public Overridable Property s_CodDep_Res As String
        Get
            If IsColumnNull("CodDep_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodDep_Res, "CodDep_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CodDep_Res")
            Else
                Me.CodDep_Res = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column converted by the Integer helpers.
    ''' </summary>
    Public Overridable Property s_NumReintegracao_Res As String
        Get
            If IsColumnNull("NumReintegracao_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumReintegracao_Res, "NumReintegracao_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumReintegracao_Res")
            Else
                Me.NumReintegracao_Res = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column converted by the Integer helpers.
    ''' </summary>
    Public Overridable Property s_NumSeqAvPr_Res As String
        Get
            If IsColumnNull("NumSeqAvPr_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSeqAvPr_Res, "NumSeqAvPr_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumSeqAvPr_Res")
            Else
                Me.NumSeqAvPr_Res = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column following the shared pattern.
    ''' </summary>
    Public Overridable Property s_DataProjetada_Res As String
        Get
            If IsColumnNull("DataProjetada_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataProjetada_Res, "DataProjetada_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("DataProjetada_Res")
            Else
                Me.DataProjetada_Res = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The IRRF-related properties from here to the end of the region follow the same pattern. All
    ''' of them use the Double helpers except IndicaCalculoIRRF_Res, which uses the Byte helpers.
    ''' </summary>
    Public Overridable Property s_BaseBrutaIRRF_Res As String
        Get
            If IsColumnNull("BaseBrutaIRRF_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.BaseBrutaIRRF_Res, "BaseBrutaIRRF_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("BaseBrutaIRRF_Res")
            Else
                Me.BaseBrutaIRRF_Res = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_VlrDedIRRFPensao_Res As String
        Get
            If IsColumnNull("VlrDedIRRFPensao_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.VlrDedIRRFPensao_Res, "VlrDedIRRFPensao_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("VlrDedIRRFPensao_Res")
            Else
                Me.VlrDedIRRFPensao_Res = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte helper pair, unlike the Double-valued IRRF amounts around it.
    ''' </summary>
    Public Overridable Property s_IndicaCalculoIRRF_Res As String
        Get
            If IsColumnNull("IndicaCalculoIRRF_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.IndicaCalculoIRRF_Res, "IndicaCalculoIRRF_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("IndicaCalculoIRRF_Res")
            Else
                Me.IndicaCalculoIRRF_Res = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_BaseBrutaIRRFDecterc_Res As String
        Get
            If IsColumnNull("BaseBrutaIRRFDecterc_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.BaseBrutaIRRFDecterc_Res, "BaseBrutaIRRFDecterc_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("BaseBrutaIRRFDecterc_Res")
            Else
                Me.BaseBrutaIRRFDecterc_Res = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_VlrDedIRRFPensaoDecterc_Res As String
        Get
            If IsColumnNull("VlrDedIRRFPensaoDecterc_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.VlrDedIRRFPensaoDecterc_Res, "VlrDedIRRFPensaoDecterc_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("VlrDedIRRFPensaoDecterc_Res")
            Else
                Me.VlrDedIRRFPensaoDecterc_Res = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_VlrDedIRRFDependente_Res As String
        Get
            If IsColumnNull("VlrDedIRRFDependente_Res") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.VlrDedIRRFDependente_Res, "VlrDedIRRFDependente_Res"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("VlrDedIRRFDependente_Res")
            Else
                Me.VlrDedIRRFDependente_Res = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Insert, Update, Delete Methods"

    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command
        Dim paramSql As StringBuilder = New StringBuilder
        Dim paramNamesSql As StringBuilder = New StringBuilder

        ' adCmdText tells ADO to run CommandText as SQL text rather than as a table or procedure
        ' name.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Must run before the loop below, because the column list is derived entirely from
        ' cmd.Parameters.
        CreateParameters(cmd)

        For Each param As Parameter In cmd.Parameters
            paramSql.Append("[")
            ' Replace removes every "@" in the name, not only a leading one, to turn the parameter
            ' name into a column name.
            paramSql.Append(param.Name.Replace("@", ""))
            paramSql.Append("],")
            ' ADO binds "?" placeholders by position, so adding exactly one placeholder per
            ' parameter keeps the values aligned with the columns.
            paramNamesSql.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. If CreateParameters
        ' added no parameters, the length would be 0 and ToString(0, -1) would throw
        ' ArgumentOutOfRangeException. The table name comes from QuerySource and is wrapped in
        ' brackets.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, paramSql.ToString(0, paramSql.Length - 1), paramNamesSql.ToString(0, paramNamesSql.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same parameter set as the insert, but the base GetSQLUpdate builds the SQL text
    ''' from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' GetSQLUpdate reads cmd.Parameters, so the parameters have to exist before the text is
        ' produced.
        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Binds only the two key parameters. The SQL text is the parameter declarations followed by a
    ''' DELETE whose condition comes from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim wherePrimaryKeySql As StringBuilder = New StringBuilder
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Appended before CriaDeclaracaoParametros is called, because that helper receives the
        ' command and builds its output from these parameters.
        cmd.Parameters.Append(Parameters.Num_Res)
        cmd.Parameters.Append(Parameters.NumCapRH_Res)

        ' The declaration text comes first, and the DELETE statement is concatenated after it in
        ' the same command text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()

        Return cmd
    End Function

#End Region

End Class
