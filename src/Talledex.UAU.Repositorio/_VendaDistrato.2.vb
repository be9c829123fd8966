' Gives each column of the _vdd record a string-typed counterpart property, plus lazily created
' query clause objects and the ADO commands that insert and update the row. Each s_ property maps
' a NULL column to String.Empty on read and String.Empty back to NULL on write. Otherwise it
' converts the value through a Get…AsString / Set…AsString helper pair chosen by the column's
' type, and writes go through the typed property. Where and Aggregate build their clause objects
' once per entity and reuse them. Both command builders call CreateParameters first, so the SQL
' text is derived from the parameter collection and must stay in step with it.
#Region " Imports "
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

#End Region

Partial Public MustInherit Class _VendaDistrato
    Inherits SqlClientEntity

    ''' <summary>
    ''' Exposes the DataCalculo_vdd column as text so string-bound callers can read and write it.
    ''' The same get/set shape repeats for every s_ property below, differing only in the column
    ''' name and the conversion helper pair.
    ''' </summary>
    Public Overridable Property s_DataCalculo_vdd() As String
        Get
            ' The null check runs before GetField, so a NULL column is reported as String.Empty
            ' and never reaches the conversion helper.
            If IsColumnNull("DataCalculo_vdd") Then
                Return String.Empty
            End If
            ' GetField receives both the fields entry and the column name. The text returned is
            ' whatever GetDateTimeAsString produces, and the setter needs input that
            ' SetDateTimeAsString accepts, so the two helpers define this column's text format
            ' together.
            Return GetDateTimeAsString(GetField(fields.DataCalculo_vdd, "DataCalculo_vdd"))
        End Get
        Set(ByVal Value As String)
            ' VB's = operator on strings treats Nothing as equal to String.Empty, so both an empty
            ' string and Nothing clear the column instead of going to the conversion helper.
            If String.Empty = Value Then
                SetColumnNull("DataCalculo_vdd")
            Else
                ' The converted value is assigned through the typed DataCalculo_vdd property
                ' rather than straight to the field. Text that SetDateTimeAsString cannot convert
                ' is handled by that helper, not here.
                DataCalculo_vdd = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same pattern as s_DataCalculo_vdd. An unset column reads as String.Empty, and writing that
    ''' text back sets NULL again, so a read-then-write round trip leaves it unchanged.
    ''' </summary>
    Public Overridable Property s_DataCad_vdd() As String
        Get
            If IsColumnNull("DataCad_vdd") Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DataCad_vdd, "DataCad_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataCad_vdd")
            Else
                DataCad_vdd = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text columns follow the same empty-means-NULL rule, so this property can never store an
    ''' empty string in UsrCad_vdd. A NULL column and an empty input look the same to callers.
    ''' </summary>
    Public Overridable Property s_UsrCad_vdd() As String
        Get
            If IsColumnNull("UsrCad_vdd") Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.UsrCad_vdd, "UsrCad_vdd"))
        End Get
        Set(ByVal Value As String)
            ' Because of this branch, a caller wanting a blank user value gets NULL in the column
            ' instead.
            If String.Empty = Value Then
                SetColumnNull("UsrCad_vdd")
            Else
                UsrCad_vdd = SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_DataAprov_vdd() As String
        Get
            If IsColumnNull("DataAprov_vdd") Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DataAprov_vdd, "DataAprov_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataAprov_vdd")
            Else
                DataAprov_vdd = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_UsrAprov_vdd() As String
        Get
            If IsColumnNull("UsrAprov_vdd") Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.UsrAprov_vdd, "UsrAprov_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("UsrAprov_vdd")
            Else
                UsrAprov_vdd = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Byte-valued column: text such as "3" is converted by SetByteAsString on write, and
    ''' GetByteAsString turns the stored byte back into text on read.
    ''' </summary>
    Public Overridable Property s_StatusAprov_vdd() As String
        Get
            If IsColumnNull("StatusAprov_vdd") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.StatusAprov_vdd, "StatusAprov_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("StatusAprov_vdd")
            Else
                ' The byte produced by SetByteAsString is assigned directly to StatusAprov_vdd, so
                ' the helper's return type must match that property's type.
                StatusAprov_vdd = SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Short-valued column converted with the Short helpers. s_FrequenciaDia_vdd,
    ''' s_EmpresaBanco_vdd and s_NumeroBanco_vdd use the same pairing.
    ''' </summary>
    Public Overridable Property s_EmpresaProc_vdd() As String
        Get
            If IsColumnNull("EmpresaProc_vdd") Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.EmpresaProc_vdd, "EmpresaProc_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("EmpresaProc_vdd")
            Else
                EmpresaProc_vdd = SetShortAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_ObraProc_vdd() As String
        Get
            If IsColumnNull("ObraProc_vdd") Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.ObraProc_vdd, "ObraProc_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ObraProc_vdd")
            Else
                ObraProc_vdd = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Integer-valued column converted with the Integer helpers, as is s_Num_vdd further down.
    ''' </summary>
    Public Overridable Property s_NumProc_vdd() As String
        Get
            If IsColumnNull("NumProc_vdd") Then
                Return String.Empty
            End If
            Return GetIntegerAsString(GetField(fields.NumProc_vdd, "NumProc_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumProc_vdd")
            Else
                NumProc_vdd = SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The Byte-valued columns from here on share the same helpers. A stored zero still passes
    ''' through GetByteAsString, because only a NULL column takes the String.Empty branch.
    ''' </summary>
    Public Overridable Property s_CorrigirProd_vdd() As String
        Get
            If IsColumnNull("CorrigirProd_vdd") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.CorrigirProd_vdd, "CorrigirProd_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CorrigirProd_vdd")
            Else
                CorrigirProd_vdd = SetByteAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_ComPlanoIdxProd_vdd() As String
        Get
            If IsColumnNull("ComPlanoIdxProd_vdd") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.ComPlanoIdxProd_vdd, "ComPlanoIdxProd_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ComPlanoIdxProd_vdd")
            Else
                ComPlanoIdxProd_vdd = SetByteAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_CodIdxProd_vdd() As String
        Get
            If IsColumnNull("CodIdxProd_vdd") Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.CodIdxProd_vdd, "CodIdxProd_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodIdxProd_vdd")
            Else
                CodIdxProd_vdd = SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_GrupoIdxProd_vdd() As String
        Get
            If IsColumnNull("GrupoIdxProd_vdd") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.GrupoIdxProd_vdd, "GrupoIdxProd_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("GrupoIdxProd_vdd")
            Else
                GrupoIdxProd_vdd = SetByteAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_CorrigirParc_vdd() As String
        Get
            If IsColumnNull("CorrigirParc_vdd") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.CorrigirParc_vdd, "CorrigirParc_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CorrigirParc_vdd")
            Else
                CorrigirParc_vdd = SetByteAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_ComPlanoIdxParc_vdd() As String
        Get
            If IsColumnNull("ComPlanoIdxParc_vdd") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.ComPlanoIdxParc_vdd, "ComPlanoIdxParc_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ComPlanoIdxParc_vdd")
            Else
                ComPlanoIdxParc_vdd = SetByteAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_CodIdxParc_vdd() As String
        Get
            If IsColumnNull("CodIdxParc_vdd") Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.CodIdxParc_vdd, "CodIdxParc_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodIdxParc_vdd")
            Else
                CodIdxParc_vdd = SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_CorrigirCustaSeg_vdd() As String
        Get
            If IsColumnNull("CorrigirCustaSeg_vdd") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.CorrigirCustaSeg_vdd, "CorrigirCustaSeg_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CorrigirCustaSeg_vdd")
            Else
                CorrigirCustaSeg_vdd = SetByteAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_DevPorcMin_vdd() As String
        Get
            If IsColumnNull("DevPorcMin_vdd") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.DevPorcMin_vdd, "DevPorcMin_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DevPorcMin_vdd")
            Else
                DevPorcMin_vdd = SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Double-valued column: both directions go through GetDoubleAsString and SetDoubleAsString.
    ''' Any culture or precision handling lives in those helpers, and callers must supply text they
    ''' accept.
    ''' </summary>
    Public Overridable Property s_PorcMinRec_vdd() As String
        Get
            If IsColumnNull("PorcMinRec_vdd") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(GetField(fields.PorcMinRec_vdd, "PorcMinRec_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PorcMinRec_vdd")
            Else
                ' The value is parsed only here, on assignment. The getter never re-parses; it
                ' reformats whatever Double is stored.
                PorcMinRec_vdd = SetDoubleAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_AbaterCustaSeg_vdd() As String
        Get
            If IsColumnNull("AbaterCustaSeg_vdd") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.AbaterCustaSeg_vdd, "AbaterCustaSeg_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("AbaterCustaSeg_vdd")
            Else
                AbaterCustaSeg_vdd = SetByteAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_AbaterDesc_vdd() As String
        Get
            If IsColumnNull("AbaterDesc_vdd") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.AbaterDesc_vdd, "AbaterDesc_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("AbaterDesc_vdd")
            Else
                AbaterDesc_vdd = SetByteAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumParcDev_vdd() As String
        Get
            If IsColumnNull("NumParcDev_vdd") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.NumParcDev_vdd, "NumParcDev_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumParcDev_vdd")
            Else
                NumParcDev_vdd = SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same Double conversion as s_PorcMinRec_vdd, and s_ValCessao_vdd below follows it too.
    ''' </summary>
    Public Overridable Property s_ValTotDistrato_vdd() As String
        Get
            If IsColumnNull("ValTotDistrato_vdd") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(GetField(fields.ValTotDistrato_vdd, "ValTotDistrato_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValTotDistrato_vdd")
            Else
                ValTotDistrato_vdd = SetDoubleAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_ValCessao_vdd() As String
        Get
            If IsColumnNull("ValCessao_vdd") Then
                Return String.Empty
            End If
            Return GetDoubleAsString(GetField(fields.ValCessao_vdd, "ValCessao_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValCessao_vdd")
            Else
                ValCessao_vdd = SetDoubleAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Anexos_vdd() As String
        Get
            If IsColumnNull("Anexos_vdd") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.Anexos_vdd, "Anexos_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Anexos_vdd")
            Else
                Anexos_vdd = SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date column using the same DateTime helpers as s_DataCalculo_vdd, so the date columns of
    ''' this class share one text conversion.
    ''' </summary>
    Public Overridable Property s_DataVenc_vdd() As String
        Get
            If IsColumnNull("DataVenc_vdd") Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DataVenc_vdd, "DataVenc_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataVenc_vdd")
            Else
                DataVenc_vdd = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_FrequenciaDia_vdd() As String
        Get
            If IsColumnNull("FrequenciaDia_vdd") Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.FrequenciaDia_vdd, "FrequenciaDia_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("FrequenciaDia_vdd")
            Else
                FrequenciaDia_vdd = SetShortAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Boolean column converted with GetBooleanAsString and SetBooleanAsString. NULL acts as a
    ''' third state here: it reads as String.Empty, distinct from either converted value.
    ''' </summary>
    Public Overridable Property s_GerarProcPgto_vdd() As String
        Get
            If IsColumnNull("GerarProcPgto_vdd") Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.GerarProcPgto_vdd, "GerarProcPgto_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("GerarProcPgto_vdd")
            Else
                ' Writing String.Empty sets NULL, not false, so callers that mean false must pass
                ' text SetBooleanAsString converts to False.
                GerarProcPgto_vdd = SetBooleanAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_TipoDistrato_vdd() As String
        Get
            If IsColumnNull("TipoDistrato_vdd") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.TipoDistrato_vdd, "TipoDistrato_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipoDistrato_vdd")
            Else
                TipoDistrato_vdd = SetByteAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_DataAssinatura_vdd() As String
        Get
            If IsColumnNull("DataAssinatura_vdd") Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DataAssinatura_vdd, "DataAssinatura_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataAssinatura_vdd")
            Else
                DataAssinatura_vdd = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_CategDistrato_vdd() As String
        Get
            If IsColumnNull("CategDistrato_vdd") Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.CategDistrato_vdd, "CategDistrato_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CategDistrato_vdd")
            Else
                CategDistrato_vdd = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Another Boolean column with the same three-state behaviour as s_GerarProcPgto_vdd.
    ''' </summary>
    Public Overridable Property s_PermitirGerarProcDistNaoAprov_vdd() As String
        Get
            If IsColumnNull("PermitirGerarProcDistNaoAprov_vdd") Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.PermitirGerarProcDistNaoAprov_vdd, "PermitirGerarProcDistNaoAprov_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PermitirGerarProcDistNaoAprov_vdd")
            Else
                PermitirGerarProcDistNaoAprov_vdd = SetBooleanAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_EmpresaBanco_vdd() As String
        Get
            If IsColumnNull("EmpresaBanco_vdd") Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.EmpresaBanco_vdd, "EmpresaBanco_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("EmpresaBanco_vdd")
            Else
                EmpresaBanco_vdd = SetShortAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumeroBanco_vdd() As String
        Get
            If IsColumnNull("NumeroBanco_vdd") Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.NumeroBanco_vdd, "NumeroBanco_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumeroBanco_vdd")
            Else
                NumeroBanco_vdd = SetShortAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_ContaBanco_vdd() As String
        Get
            If IsColumnNull("ContaBanco_vdd") Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.ContaBanco_vdd, "ContaBanco_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ContaBanco_vdd")
            Else
                ContaBanco_vdd = SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Integer column paired with the Integer helpers, like s_NumProc_vdd.
    ''' </summary>
    Public Overridable Property s_Num_vdd() As String
        Get
            If IsColumnNull("Num_vdd") Then
                Return String.Empty
            End If
            Return GetIntegerAsString(GetField(fields.Num_vdd, "Num_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Num_vdd")
            Else
                Num_vdd = SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The Byte helper pair here must match the type of the TipoAditivo_vdd property, since the
    ''' setter assigns the helper's result directly.
    ''' </summary>
    Public Overridable Property s_TipoAditivo_vdd() As String
        Get
            If IsColumnNull("TipoAditivo_vdd") Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.TipoAditivo_vdd, "TipoAditivo_vdd"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipoAditivo_vdd")
            Else
                TipoAditivo_vdd = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Creates the WhereClause on first access and caches it in _whereClause. Every later call on
    ''' the same entity returns that object, so conditions added through it accumulate rather than
    ''' starting fresh.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' The Is Nothing test makes construction happen once per entity. The clause receives
            ' Me, so it stays bound to this instance.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Same lazy, cached pattern as Where, with the AggregateClause kept in _aggregateClause and
    ''' bound to this entity.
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
    ''' Builds the INSERT from the parameter list rather than a fixed column list, so the columns
    ''' inserted are exactly those that CreateParameters adds.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass

        Dim cols As New StringBuilder()
        Dim vals As New StringBuilder()

        ' adCmdText tells ADO that CommandText is a SQL statement, which is needed because the
        ' text is assembled below.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Parameters must exist before the loop, because both the column list and the placeholder
        ' list are read from cmd.Parameters.
        CreateParameters(cmd)
        For Each parm As Parameter In cmd.Parameters
            cols.Append("[")
            ' Replace removes every "@" in the name, so a parameter such as @Num_vdd becomes the
            ' column name Num_vdd, wrapped in square brackets.
            cols.Append(parm.Name.Replace("@", ""))
            cols.Append("],")
            ' One positional "?" is added per parameter. ADO binds these by order, and they line
            ' up with the columns only because both lists come from the same loop over the same
            ' collection.
            vals.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. With parameters
        ' @Num_vdd and @DataCad_vdd, the text becomes INSERT INTO [QuerySource]
        ' ([Num_vdd],[DataCad_vdd]) VALUES (?,?). The trim needs at least one parameter; with
        ' none, Length - 1 is -1 and ToString throws.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, cols.ToString(0, cols.Length - 1), vals.ToString(0, vals.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same CreateParameters call as the insert, so insert and update work from the same
    ''' set of parameters.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        ' GetSQLUpdate builds the statement from the collection just filled, so this line must
        ' come after CreateParameters. Otherwise the text would not match the parameters that ADO
        ' binds.
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

End Class
