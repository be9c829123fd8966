' Gives the entity class string views over its columns, lazily built filter and aggregate helpers,
' and the ADO text commands that insert, update and delete a row. Each s_ property reads through
' the base's null check and GetField, turning the typed value into text. On write it either sets
' the column to NULL or stores a converted value in the matching typed member, so a blank string
' and a database NULL map to each other both ways. The Where and Aggregate properties each create
' one helper bound to this instance and then reuse it. Insert and update both start from
' CreateParameters, so their column list, placeholders and update text come from the same
' parameter collection, while delete binds only Cod_obr and Empresa_obr.
Partial Public MustInherit Class _Obras
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Properties"

    ''' <summary>
    ''' String view of FecharMesAutomatico_obr: reading a NULL column yields String.Empty, and
    ''' writing String.Empty stores NULL, so a value read and written back unchanged keeps its null
    ''' state. Every s_ property below repeats this pattern and differs only in column name and
    ''' conversion helper.
    ''' </summary>
    Public Overridable Property s_FecharMesAutomatico_obr As String
        Get
            ' The null test comes first, so GetField is only reached when the column holds a
            ' value.
            If IsColumnNull("FecharMesAutomatico_obr") Then
                Return String.Empty
            Else
                ' GetField gets both the field descriptor and the column name, and the boolean
                ' helper turns the result into its text form.
                Return GetBooleanAsString(GetField(fields.FecharMesAutomatico_obr, "FecharMesAutomatico_obr"))
            End If
        End Get
        Set(value As String)
            ' With the = operator on strings, Visual Basic treats Nothing as equal to
            ' String.Empty, so assigning Nothing also sets the column to NULL.
            If String.Empty = value Then
                SetColumnNull("FecharMesAutomatico_obr")
                ' Returning here skips the conversion, so the boolean helper never receives an
                ' empty string.
                Return
            End If
            ' Non-empty text is converted by SetBooleanAsString and stored through the typed
            ' member FecharMesAutomatico_obr; text that cannot be converted is left to that
            ' helper, as this setter does no check of its own.
            FecharMesAutomatico_obr = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column TipoCaucaoTxAdm_Obr, read and written with the same boolean helper pair and
    ''' the same blank-to-NULL rule.
    ''' </summary>
    Public Overridable Property s_TipoCaucaoTxAdm_Obr As String
        Get
            If IsColumnNull("TipoCaucaoTxAdm_Obr") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(fields.TipoCaucaoTxAdm_Obr, "TipoCaucaoTxAdm_Obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("TipoCaucaoTxAdm_Obr")
                Return
            End If
            TipoCaucaoTxAdm_Obr = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Double column: the getter formats with GetDoubleAsString and the setter parses with
    ''' SetDoubleAsString, so "0" is stored as a number and only an empty string produces NULL.
    ''' </summary>
    Public Overridable Property s_CaucaoTxAdm_Obr As String
        Get
            If IsColumnNull("CaucaoTxAdm_Obr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.CaucaoTxAdm_Obr, "CaucaoTxAdm_Obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("CaucaoTxAdm_Obr")
                Return
            End If
            CaucaoTxAdm_Obr = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Double column ImpostosTxAdm_Obr with the same rule: "0" stores a value, "" stores NULL.
    ''' </summary>
    Public Overridable Property s_ImpostosTxAdm_Obr As String
        Get
            If IsColumnNull("ImpostosTxAdm_Obr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ImpostosTxAdm_Obr, "ImpostosTxAdm_Obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("ImpostosTxAdm_Obr")
                Return
            End If
            ImpostosTxAdm_Obr = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column, read through GetIntegerAsString; the three NumPcb properties that follow one
    ''' another here all use this integer helper pair.
    ''' </summary>
    Public Overridable Property s_NumPcbObra_obr As String
        Get
            If IsColumnNull("NumPcbObra_obr") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.NumPcbObra_obr, "NumPcbObra_obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("NumPcbObra_obr")
                Return
            End If
            NumPcbObra_obr = SetIntegerAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column NumPcbAdm_obr, same blank-to-NULL rule.
    ''' </summary>
    Public Overridable Property s_NumPcbAdm_obr As String
        Get
            If IsColumnNull("NumPcbAdm_obr") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.NumPcbAdm_obr, "NumPcbAdm_obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("NumPcbAdm_obr")
                Return
            End If
            NumPcbAdm_obr = SetIntegerAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column NumPcbAvulso_obr; NumPcbAvulsoPIX_obr at the end of the region uses the same
    ''' helpers.
    ''' </summary>
    Public Overridable Property s_NumPcbAvulso_obr As String
        Get
            If IsColumnNull("NumPcbAvulso_obr") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.NumPcbAvulso_obr, "NumPcbAvulso_obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("NumPcbAvulso_obr")
                Return
            End If
            NumPcbAvulso_obr = SetIntegerAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column AtInat_obr; a NULL reads back as String.Empty, which a caller must tell apart
    ''' from whatever text the helper returns for false.
    ''' </summary>
    Public Overridable Property s_AtInat_obr As String
        Get
            If IsColumnNull("AtInat_obr") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(fields.AtInat_obr, "AtInat_obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("AtInat_obr")
                Return
            End If
            AtInat_obr = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column TipoTxAdm_Obr, same pattern.
    ''' </summary>
    Public Overridable Property s_TipoTxAdm_Obr As String
        Get
            If IsColumnNull("TipoTxAdm_Obr") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(fields.TipoTxAdm_Obr, "TipoTxAdm_Obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("TipoTxAdm_Obr")
                Return
            End If
            TipoTxAdm_Obr = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column ApropriarCustoDtPgto_Obr, same pattern.
    ''' </summary>
    Public Overridable Property s_ApropriarCustoDtPgto_Obr As String
        Get
            If IsColumnNull("ApropriarCustoDtPgto_Obr") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(fields.ApropriarCustoDtPgto_Obr, "ApropriarCustoDtPgto_Obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("ApropriarCustoDtPgto_Obr")
                Return
            End If
            ApropriarCustoDtPgto_Obr = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column ProcessoPago_Obr, same pattern.
    ''' </summary>
    Public Overridable Property s_ProcessoPago_Obr As String
        Get
            If IsColumnNull("ProcessoPago_Obr") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(fields.ProcessoPago_Obr, "ProcessoPago_Obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("ProcessoPago_Obr")
                Return
            End If
            ProcessoPago_Obr = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Short column: uses GetShortAsString and SetShortAsString, not the integer helpers of the
    ''' NumPcb columns.
    ''' </summary>
    Public Overridable Property s_NumeroBancoBI_obr As String
        Get
            If IsColumnNull("NumeroBancoBI_obr") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.NumeroBancoBI_obr, "NumeroBancoBI_obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("NumeroBancoBI_obr")
                Return
            End If
            NumeroBancoBI_obr = SetShortAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Text column: although the value is already a string, it still passes through the string
    ''' helpers, and an empty string can never be stored as a value because the setter turns it into
    ''' NULL.
    ''' </summary>
    Public Overridable Property s_ContaBi_obr As String
        Get
            If IsColumnNull("ContaBi_obr") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.ContaBi_obr, "ContaBi_obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("ContaBi_obr")
                Return
            End If
            ContaBi_obr = SetStringAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Double column PorcTotPrecoUnit_Obr; PorcTotPrecoUnitReducao_Obr further down uses the same
    ''' helpers.
    ''' </summary>
    Public Overridable Property s_PorcTotPrecoUnit_Obr As String
        Get
            If IsColumnNull("PorcTotPrecoUnit_Obr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.PorcTotPrecoUnit_Obr, "PorcTotPrecoUnit_Obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("PorcTotPrecoUnit_Obr")
                Return
            End If
            PorcTotPrecoUnit_Obr = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column ApontSiAplic_obr, same pattern.
    ''' </summary>
    Public Overridable Property s_ApontSiAplic_obr As String
        Get
            If IsColumnNull("ApontSiAplic_obr") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(fields.ApontSiAplic_obr, "ApontSiAplic_obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("ApontSiAplic_obr")
                Return
            End If
            ApontSiAplic_obr = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column ControlaEstornoPL_obr, same pattern.
    ''' </summary>
    Public Overridable Property s_ControlaEstornoPL_obr As String
        Get
            If IsColumnNull("ControlaEstornoPL_obr") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(fields.ControlaEstornoPL_obr, "ControlaEstornoPL_obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("ControlaEstornoPL_obr")
                Return
            End If
            ControlaEstornoPL_obr = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Text column FiscFolha_obr; as with ContaBi_obr, blank input becomes NULL instead of an empty
    ''' value.
    ''' </summary>
    Public Overridable Property s_FiscFolha_obr As String
        Get
            If IsColumnNull("FiscFolha_obr") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.FiscFolha_obr, "FiscFolha_obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("FiscFolha_obr")
                Return
            End If
            FiscFolha_obr = SetStringAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column ParcCustaAdm_obr, same pattern.
    ''' </summary>
    Public Overridable Property s_ParcCustaAdm_obr As String
        Get
            If IsColumnNull("ParcCustaAdm_obr") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(fields.ParcCustaAdm_obr, "ParcCustaAdm_obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("ParcCustaAdm_obr")
                Return
            End If
            ParcCustaAdm_obr = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Text column ConvenioBancoPg_obr, with the same blank-to-NULL rule as the other text columns.
    ''' </summary>
    Public Overridable Property s_ConvenioBancoPg_obr As String
        Get
            If IsColumnNull("ConvenioBancoPg_obr") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.ConvenioBancoPg_obr, "ConvenioBancoPg_obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("ConvenioBancoPg_obr")
                Return
            End If
            ConvenioBancoPg_obr = SetStringAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column ControlaValorLimite_obr, same pattern.
    ''' </summary>
    Public Overridable Property s_ControlaValorLimite_obr As String
        Get
            If IsColumnNull("ControlaValorLimite_obr") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(fields.ControlaValorLimite_obr, "ControlaValorLimite_obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("ControlaValorLimite_obr")
                Return
            End If
            ControlaValorLimite_obr = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Double column PorcInadimp_obr; zero and NULL stay distinct as in the other double columns.
    ''' </summary>
    Public Overridable Property s_PorcInadimp_obr As String
        Get
            If IsColumnNull("PorcInadimp_obr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.PorcInadimp_obr, "PorcInadimp_obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("PorcInadimp_obr")
                Return
            End If
            PorcInadimp_obr = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column ControleSolicitacao_obr, same pattern.
    ''' </summary>
    Public Overridable Property s_ControleSolicitacao_obr As String
        Get
            If IsColumnNull("ControleSolicitacao_obr") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(fields.ControleSolicitacao_obr, "ControleSolicitacao_obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("ControleSolicitacao_obr")
                Return
            End If
            ControleSolicitacao_obr = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column ObraTipoDepart_Obr, same pattern.
    ''' </summary>
    Public Overridable Property s_ObraTipoDepart_Obr As String
        Get
            If IsColumnNull("ObraTipoDepart_Obr") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(fields.ObraTipoDepart_Obr, "ObraTipoDepart_Obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("ObraTipoDepart_Obr")
                Return
            End If
            ObraTipoDepart_Obr = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Text column CodGrupoContabil_obr, same blank-to-NULL rule.
    ''' </summary>
    Public Overridable Property s_CodGrupoContabil_obr As String
        Get
            If IsColumnNull("CodGrupoContabil_obr") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CodGrupoContabil_obr, "CodGrupoContabil_obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("CodGrupoContabil_obr")
                Return
            End If
            CodGrupoContabil_obr = SetStringAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column, and the only property here using GetByteAsString and SetByteAsString, so the
    ''' text it accepts and returns follows the byte helpers rather than the boolean ones used by
    ''' the other Controla columns.
    ''' </summary>
    Public Overridable Property s_ControlaServExterno_obr As String
        Get
            If IsColumnNull("ControlaServExterno_obr") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.ControlaServExterno_obr, "ControlaServExterno_obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("ControlaServExterno_obr")
                Return
            End If
            ControlaServExterno_obr = SetByteAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Short column MaxParcelamento_obr, using the same helpers as NumeroBancoBI_obr.
    ''' </summary>
    Public Overridable Property s_MaxParcelamento_obr As String
        Get
            If IsColumnNull("MaxParcelamento_obr") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.MaxParcelamento_obr, "MaxParcelamento_obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("MaxParcelamento_obr")
                Return
            End If
            MaxParcelamento_obr = SetShortAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Text column ModalidadesCartao_obr, held as one string and converted with the string helpers.
    ''' </summary>
    Public Overridable Property s_ModalidadesCartao_obr As String
        Get
            If IsColumnNull("ModalidadesCartao_obr") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.ModalidadesCartao_obr, "ModalidadesCartao_obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("ModalidadesCartao_obr")
                Return
            End If
            ModalidadesCartao_obr = SetStringAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Text column FiscControleFin_obr, same blank-to-NULL rule.
    ''' </summary>
    Public Overridable Property s_FiscControleFin_obr As String
        Get
            If IsColumnNull("FiscControleFin_obr") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.FiscControleFin_obr, "FiscControleFin_obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("FiscControleFin_obr")
                Return
            End If
            FiscControleFin_obr = SetStringAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column CodPesObra_obr, same integer helper pair as the NumPcb columns.
    ''' </summary>
    Public Overridable Property s_CodPesObra_obr As String
        Get
            If IsColumnNull("CodPesObra_obr") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.CodPesObra_obr, "CodPesObra_obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("CodPesObra_obr")
                Return
            End If
            CodPesObra_obr = SetIntegerAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Double column PorcTotPrecoUnitReducao_Obr, same helpers as PorcTotPrecoUnit_Obr.
    ''' </summary>
    Public Overridable Property s_PorcTotPrecoUnitReducao_Obr As String
        Get
            If IsColumnNull("PorcTotPrecoUnitReducao_Obr") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.PorcTotPrecoUnitReducao_Obr, "PorcTotPrecoUnitReducao_Obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("PorcTotPrecoUnitReducao_Obr")
                Return
            End If
            PorcTotPrecoUnitReducao_Obr = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column NumPcbAvulsoPIX_obr, handled exactly like NumPcbAvulso_obr.
    ''' </summary>
    Public Overridable Property s_NumPcbAvulsoPIX_obr As String
        Get
            If IsColumnNull("NumPcbAvulsoPIX_obr") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.NumPcbAvulsoPIX_obr, "NumPcbAvulsoPIX_obr"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("NumPcbAvulsoPIX_obr")
                Return
            End If
            NumPcbAvulsoPIX_obr = SetIntegerAsString(value)
        End Set
    End Property

#End Region

#Region "Where Clause Implementation"

    ''' <summary>
    ''' Creates the WhereClause on first access and caches it in _whereClause, so conditions added
    ''' through one access are still there on the next.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' Me is passed so the clause is bound to this entity instance.
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

#End Region

#Region "Aggregate Clause Implementation"

    ''' <summary>
    ''' Same lazy pattern for AggregateClause, created once on first access and cached in
    ''' _aggregateClause.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

#End Region

#Region "SQL Generation"

    ''' <summary>
    ''' Builds a parameterised INSERT from whatever parameters CreateParameters puts on the command,
    ''' so the column list always matches the parameter collection in count and order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim cmdText As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim cmdParam As System.Text.StringBuilder = New System.Text.StringBuilder()

        'Type the command type
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        'Create the Parameters collection of the Command.
        CreateParameters(cmd)

        'This loop will create the @Param1, @Param2, ... part
        For Each p As UAUADODB.Parameter In cmd.Parameters
            ' Each parameter name becomes a bracketed column followed by a comma, for example
            ' @Cod_obr gives [Cod_obr],
            cmdText.Append("[")
            ' Replace removes every @ in the name, not only a leading one.
            cmdText.Append(p.Name.Replace("@", ""))
            cmdText.Append("],")

            ' ADO binds ? placeholders by position, so adding one "?," per parameter in the same
            ' loop keeps each placeholder lined up with its column.
            cmdParam.Append("?,")
        Next

        'Just assemble the entire SQL Statement here, it should look like
        'INSERT INTO Table ([Field1], [Field2], ...) VALUES (@Param1, @Param2, ...)
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, cmdText.ToString(0, cmdText.Length - 1), cmdParam.ToString(0, cmdParam.Length - 1))
        ' The text built just above drops each trailing comma with ToString(0, Length - 1); with
        ' parameters @Cod_obr and @Empresa_obr it reads INSERT INTO [source]
        ' ([Cod_obr],[Empresa_obr]) VALUES (?,?). At least one parameter is required, since an
        ' empty builder makes that length -1 and ToString throws.
        Return cmd
    End Function

    ''' <summary>
    ''' The parameters are created before the text because GetSQLUpdate builds the statement from
    ''' the collection it is given.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim pms As UAUADODB.Parameters

        'Type the command type
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        'Create the Parameters collection of the Command.
        CreateParameters(cmd)

        ' pms refers to the command's own collection, so GetSQLUpdate sees exactly the parameters
        ' that CreateParameters added.
        pms = cmd.Parameters

        ' The whole update statement comes from GetSQLUpdate; nothing is appended here.
        cmd.CommandText = GetSQLUpdate(pms)
        Return cmd
    End Function

    ''' <summary>
    ''' Binds only the two key parameters, Cod_obr then Empresa_obr, rather than calling
    ''' CreateParameters for the full column set.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmdText As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        'Type the command type
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        'Declare the parameters in the command object
        cmd.Parameters.Append(Parameters.Cod_obr)
        ' Both parameters must be appended before CriaDeclaracaoParametros runs, because that call
        ' receives the command together with its parameter list.
        cmd.Parameters.Append(Parameters.Empresa_obr)
        ' Its result becomes the start of the command text, and the DELETE is then added with +=,
        ' so this assignment must come first; reversing the two steps would overwrite the DELETE
        ' statement.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        'Just assemble the entire SQL Statement here, it should look like
        'DELETE FROM Table WHERE ([PK1] = @PK1) AND ([PK2] = @PK2)

        cmd.CommandText += "DELETE FROM [" + QuerySource + "] WHERE " + GetWherePrimaryKey()

        ' The WHERE condition comes from GetWherePrimaryKey, and the command carries only the two
        ' key parameters appended above.
        Return cmd
    End Function

#End Region

End Class
