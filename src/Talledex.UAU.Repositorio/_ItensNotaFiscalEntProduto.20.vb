' Exposes join conditions for the columns of one table through the nested JoinClause, which works
' on a single JoinParameter passed to its constructor. Each column property gets its condition
' once from a lazily built TearOffJoinParameter over that same parameter and keeps it in a private
' slot, so repeated reads return the same JoinCondition object. AddJoinCondition builds a
' condition directly from an ADO parameter. It names the column either bare or qualified by
' another clause's joined alias, and reuses any condition already stored under that name. Result
' columns and the condition collection also live on the shared JoinParameter, so AddResultColumn,
' ClearResultColumn and ClearJoinConditions act on the same state that the properties and
' AddJoinCondition use.
Imports Talledex.UAU.DAL


Partial Public MustInherit Class _ItensNotaFiscalEntProduto
    Inherits SqlClientEntity


#Region "JoinClause"
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Partial Class JoinClause

        ''' <summary>
        ''' One cache slot per column of the invoice-item product table. Nothing means the
        ''' condition has not yet been requested through its property. Once set, a slot is reset
        ''' only by ClearJoinConditions.
        ''' </summary>
        Private _Empresa_infep_J As JoinCondition = Nothing
        Private _NumNfe_infep_J As JoinCondition = Nothing
        Private _Num_infep_J As JoinCondition = Nothing
        Private _NumProd_infep_J As JoinCondition = Nothing
        Private _DescrProd_infep_J As JoinCondition = Nothing
        Private _Unid_infep_J As JoinCondition = Nothing
        Private _Qtde_infep_J As JoinCondition = Nothing
        Private _ValUnit_infep_J As JoinCondition = Nothing
        Private _PorcDescProd_infep_J As JoinCondition = Nothing
        Private _ValTotProd_infep_J As JoinCondition = Nothing
        Private _PorcIPI_Infep_J As JoinCondition = Nothing
        Private _ValIpi_infep_J As JoinCondition = Nothing
        Private _IpiIncideICMS_infep_J As JoinCondition = Nothing
        Private _PorcICMS_Infep_J As JoinCondition = Nothing
        Private _PorcReduc_Infep_J As JoinCondition = Nothing
        Private _ValBaseIcms_Infep_J As JoinCondition = Nothing
        Private _ValIcmsProd_infep_J As JoinCondition = Nothing
        Private _St_infep_J As JoinCondition = Nothing
        Private _ClassFisc_infep_J As JoinCondition = Nothing
        Private _ValOutras_infep_J As JoinCondition = Nothing
        Private _ValIsenta_infep_J As JoinCondition = Nothing
        Private _NCM_infep_J As JoinCondition = Nothing
        Private _CFOP_infep_J As JoinCondition = Nothing
        Private _CreditaIPI_infep_J As JoinCondition = Nothing
        Private _PorcReducIPI_infep_J As JoinCondition = Nothing
        Private _ValBaseIPI_infep_J As JoinCondition = Nothing
        Private _ValOutrasIPI_infep_J As JoinCondition = Nothing
        Private _ValIsentaIPI_infep_J As JoinCondition = Nothing
        Private _ValFrete_infep_J As JoinCondition = Nothing
        Private _ValSeguro_infep_J As JoinCondition = Nothing
        Private _ValDespAcess_infep_J As JoinCondition = Nothing
        Private _ValDesconto_infep_J As JoinCondition = Nothing
        Private _ValBaseICMSFrete_infep_J As JoinCondition = Nothing
        Private _ValICMSFrete_infep_J As JoinCondition = Nothing
        Private _ValOutrasFrete_infep_J As JoinCondition = Nothing
        Private _ValIsentaFrete_infep_J As JoinCondition = Nothing
        Private _ValBaseICMSSeguro_infep_J As JoinCondition = Nothing
        Private _ValICMSSeguro_infep_J As JoinCondition = Nothing
        Private _ValOutrasSeguro_infep_J As JoinCondition = Nothing
        Private _ValIsentaSeguro_infep_J As JoinCondition = Nothing
        Private _ValBaseICMSDespAcess_infep_J As JoinCondition = Nothing
        Private _ValICMSDespAcess_infep_J As JoinCondition = Nothing
        Private _ValOutrasDespAcess_infep_J As JoinCondition = Nothing
        Private _ValIsentaDespAcess_infep_J As JoinCondition = Nothing
        Private _ValBaseICMSSub_infep_J As JoinCondition = Nothing
        Private _ValICMSSub_infep_J As JoinCondition = Nothing
        Private _PorcICMSSub_infep_J As JoinCondition = Nothing
        Private _Tipo_infep_J As JoinCondition = Nothing
        Private _NumSTPis_infep_J As JoinCondition = Nothing
        Private _NumSTCofins_infep_J As JoinCondition = Nothing
        Private _ValBasePisCredito_infep_J As JoinCondition = Nothing
        Private _PorcPisCredito_infep_J As JoinCondition = Nothing
        Private _ValPisCredito_infep_J As JoinCondition = Nothing
        Private _ValBaseCofinsCredito_infep_J As JoinCondition = Nothing
        Private _PorcCofinsCredito_infep_J As JoinCondition = Nothing
        Private _ValCofinsCredito_infep_J As JoinCondition = Nothing
        Private _NaturezaCredito_infep_J As JoinCondition = Nothing
        Private _STPis_infep_J As JoinCondition = Nothing
        Private _STCofins_infep_J As JoinCondition = Nothing
        Private _NumSTIcms_infep_J As JoinCondition = Nothing
        Private _ValTotBaseICMS_infep_J As JoinCondition = Nothing
        Private _ValTotICMS_infep_J As JoinCondition = Nothing
        Private _ValTotOutras_infep_J As JoinCondition = Nothing
        Private _ValTotIsenta_infep_J As JoinCondition = Nothing
        Private _CodigoEAN_infep_J As JoinCondition = Nothing
        Private _ModalidadeBaseICMS_infep_J As JoinCondition = Nothing
        Private _ModalidadeBaseICMSSub_infep_J As JoinCondition = Nothing
        Private _PorcMargemICMSSub_infep_J As JoinCondition = Nothing
        Private _PorcReducICMSSub_infep_J As JoinCondition = Nothing
        Private _StIPI_infep_J As JoinCondition = Nothing
        Private _MotivoDesoneracaoICMS_infep_J As JoinCondition = Nothing
        Private _CodNatOper_infep_J As JoinCondition = Nothing
        Private _NumSTIpi_infep_J As JoinCondition = Nothing
        Private _NumApi_infep_J As JoinCondition = Nothing
        Private _CEST_infep_J As JoinCondition = Nothing
        Private _NumCSOSN_infep_J As JoinCondition = Nothing
        Private _CSOSN_infep_J As JoinCondition = Nothing
        Private _OrigemProduto_infep_J As JoinCondition = Nothing
        Private _PorcCreditoSimplesNacional_infep_J As JoinCondition = Nothing
        Private _ValCreditoSimplesNacional_infep_J As JoinCondition = Nothing
        Private _ValBaseIPIFrete_infep_J As JoinCondition = Nothing
        Private _ValIPIFrete_infep_J As JoinCondition = Nothing
        Private _ValOutrasIPIFrete_infep_J As JoinCondition = Nothing
        Private _ValIsentaIPIFrete_infep_J As JoinCondition = Nothing
        Private _ValBaseIPISeguro_infep_J As JoinCondition = Nothing
        Private _ValIPISeguro_infep_J As JoinCondition = Nothing
        Private _ValOutrasIPISeguro_infep_J As JoinCondition = Nothing
        Private _ValIsentaIPISeguro_infep_J As JoinCondition = Nothing
        Private _ValBaseIPIDespAcess_infep_J As JoinCondition = Nothing
        Private _ValIPIDespAcess_infep_J As JoinCondition = Nothing
        Private _ValOutrasIPIDespAcess_infep_J As JoinCondition = Nothing
        Private _ValIsentaIPIDespAcess_infep_J As JoinCondition = Nothing
        Private _ValTotBaseIPI_infep_J As JoinCondition = Nothing
        Private _ValTotIPI_infep_J As JoinCondition = Nothing
        Private _ValTotOutrasIPI_infep_J As JoinCondition = Nothing
        Private _ValTotIsentaIPI_infep_J As JoinCondition = Nothing
        Private _NumMscPlc_infep_J As JoinCondition = Nothing
        Private _AnoPlc_infep_J As JoinCondition = Nothing
        Private _ContaPlc_infep_J As JoinCondition = Nothing
        Private _STCBS_infep_J As JoinCondition = Nothing
        Private _NumSTCBS_infep_J As JoinCondition = Nothing
        Private _ClassTribCBS_infep_J As JoinCondition = Nothing
        Private _NumCTCBS_infep_J As JoinCondition = Nothing
        Private _PorcCBS_infep_J As JoinCondition = Nothing
        Private _PorcCBSEfetiva_infep_J As JoinCondition = Nothing
        Private _PorcIBSUF_infep_J As JoinCondition = Nothing
        Private _PorcIBSUFEfetiva_infep_J As JoinCondition = Nothing
        Private _PorcIBSMunicipio_infep_J As JoinCondition = Nothing
        Private _PorcIBSMunicipioEfetiva_infep_J As JoinCondition = Nothing
        Private _ValBaseCBSIBS_infep_J As JoinCondition = Nothing
        Private _ValCBS_infep_J As JoinCondition = Nothing
        Private _ValIBSUF_infep_J As JoinCondition = Nothing
        Private _ValIBSMunicipio_infep_J As JoinCondition = Nothing
        Private _PorcentReducaoCBS_infep_J As JoinCondition = Nothing
        Private _PorcentReducaoIBS_infep_J As JoinCondition = Nothing

        ''' <summary>
        ''' Every member of the clause works through this one parameter. Two clauses built over the
        ''' same JoinParameter therefore share its condition collection and result columns, while
        ''' each keeps its own cached slots and tear-off.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' JParameter is stored without a check. If it is Nothing, members that call into it
        ''' directly, such as AddResultColumn or ClearJoinConditions, throw NullReferenceException.
        ''' </summary>
        Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Kept for the life of the clause once built. ClearJoinConditions does not reset it, so
        ''' after a clear the column properties keep drawing from this same tear-off object.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                ' The constructor does not build the tear-off, so a clause whose column properties
                ' are never read never creates one. Once built, it is reused on every later read.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Forwards to the shared JoinParameter. The name is passed as given, with no brackets,
        ''' alias or "@" handling, unlike the names AddJoinCondition builds.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Empties only the result columns on the joined table. Join conditions and the cached
        ''' column slots are left as they are.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the condition collection and sets the cached fields above back to
        ''' Nothing. A column property read after this call goes back to the tear-off for a
        ''' new condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Clearing the shared collection also drops conditions that were added through
            ' AddJoinCondition, which have no slot of their own.
            _joinparameter.JoinConditions.Clear()
            ' Every slot must be reset here. A slot left set would keep returning its old
            ' condition even though the collection no longer holds it, so a new slot field needs a
            ' matching line in this list.
            _Empresa_infep_J = Nothing
            _NumNfe_infep_J = Nothing
            _Num_infep_J = Nothing
            _NumProd_infep_J = Nothing
            _DescrProd_infep_J = Nothing
            _Unid_infep_J = Nothing
            _Qtde_infep_J = Nothing
            _ValUnit_infep_J = Nothing
            _PorcDescProd_infep_J = Nothing
            _ValTotProd_infep_J = Nothing
            _PorcIPI_Infep_J = Nothing
            _ValIpi_infep_J = Nothing
            _IpiIncideICMS_infep_J = Nothing
            _PorcICMS_Infep_J = Nothing
            _PorcReduc_Infep_J = Nothing
            _ValBaseIcms_Infep_J = Nothing
            _ValIcmsProd_infep_J = Nothing
            _St_infep_J = Nothing
            _ClassFisc_infep_J = Nothing
            _ValOutras_infep_J = Nothing
            _ValIsenta_infep_J = Nothing
            _NCM_infep_J = Nothing
            _CFOP_infep_J = Nothing
            _CreditaIPI_infep_J = Nothing
            _PorcReducIPI_infep_J = Nothing
            _ValBaseIPI_infep_J = Nothing
            _ValOutrasIPI_infep_J = Nothing
            _ValIsentaIPI_infep_J = Nothing
            _ValFrete_infep_J = Nothing
            _ValSeguro_infep_J = Nothing
            _ValDespAcess_infep_J = Nothing
            _ValDesconto_infep_J = Nothing
            _ValBaseICMSFrete_infep_J = Nothing
            _ValICMSFrete_infep_J = Nothing
            _ValOutrasFrete_infep_J = Nothing
            _ValIsentaFrete_infep_J = Nothing
            _ValBaseICMSSeguro_infep_J = Nothing
            _ValICMSSeguro_infep_J = Nothing
            _ValOutrasSeguro_infep_J = Nothing
            _ValIsentaSeguro_infep_J = Nothing
            _ValBaseICMSDespAcess_infep_J = Nothing
            _ValICMSDespAcess_infep_J = Nothing
            _ValOutrasDespAcess_infep_J = Nothing
            _ValIsentaDespAcess_infep_J = Nothing
            _ValBaseICMSSub_infep_J = Nothing
            _ValICMSSub_infep_J = Nothing
            _PorcICMSSub_infep_J = Nothing
            _Tipo_infep_J = Nothing
            _NumSTPis_infep_J = Nothing
            _NumSTCofins_infep_J = Nothing
            _ValBasePisCredito_infep_J = Nothing
            _PorcPisCredito_infep_J = Nothing
            _ValPisCredito_infep_J = Nothing
            _ValBaseCofinsCredito_infep_J = Nothing
            _PorcCofinsCredito_infep_J = Nothing
            _ValCofinsCredito_infep_J = Nothing
            _NaturezaCredito_infep_J = Nothing
            _STPis_infep_J = Nothing
            _STCofins_infep_J = Nothing
            _NumSTIcms_infep_J = Nothing
            _ValTotBaseICMS_infep_J = Nothing
            _ValTotICMS_infep_J = Nothing
            _ValTotOutras_infep_J = Nothing
            _ValTotIsenta_infep_J = Nothing
            _CodigoEAN_infep_J = Nothing
            _ModalidadeBaseICMS_infep_J = Nothing
            _ModalidadeBaseICMSSub_infep_J = Nothing
            _PorcMargemICMSSub_infep_J = Nothing
            _PorcReducICMSSub_infep_J = Nothing
            _StIPI_infep_J = Nothing
            _MotivoDesoneracaoICMS_infep_J = Nothing
            _CodNatOper_infep_J = Nothing
            _NumSTIpi_infep_J = Nothing
            _NumApi_infep_J = Nothing
            _CEST_infep_J = Nothing
            _NumCSOSN_infep_J = Nothing
            _CSOSN_infep_J = Nothing
            _OrigemProduto_infep_J = Nothing
            _PorcCreditoSimplesNacional_infep_J = Nothing
            _ValCreditoSimplesNacional_infep_J = Nothing
            _ValBaseIPIFrete_infep_J = Nothing
            _ValIPIFrete_infep_J = Nothing
            _ValOutrasIPIFrete_infep_J = Nothing
            _ValIsentaIPIFrete_infep_J = Nothing
            _ValBaseIPISeguro_infep_J = Nothing
            _ValIPISeguro_infep_J = Nothing
            _ValOutrasIPISeguro_infep_J = Nothing
            _ValIsentaIPISeguro_infep_J = Nothing
            _ValBaseIPIDespAcess_infep_J = Nothing
            _ValIPIDespAcess_infep_J = Nothing
            _ValOutrasIPIDespAcess_infep_J = Nothing
            _ValIsentaIPIDespAcess_infep_J = Nothing
            _ValTotBaseIPI_infep_J = Nothing
            _ValTotIPI_infep_J = Nothing
            _ValTotOutrasIPI_infep_J = Nothing
            _ValTotIsentaIPI_infep_J = Nothing
            _NumMscPlc_infep_J = Nothing
            _AnoPlc_infep_J = Nothing
            _ContaPlc_infep_J = Nothing
            _STCBS_infep_J = Nothing
            _NumSTCBS_infep_J = Nothing
            _ClassTribCBS_infep_J = Nothing
            _NumCTCBS_infep_J = Nothing
            _PorcCBS_infep_J = Nothing
            _PorcCBSEfetiva_infep_J = Nothing
            _PorcIBSUF_infep_J = Nothing
            _PorcIBSUFEfetiva_infep_J = Nothing
            _PorcIBSMunicipio_infep_J = Nothing
            _PorcIBSMunicipioEfetiva_infep_J = Nothing
            _ValBaseCBSIBS_infep_J = Nothing
            _ValCBS_infep_J = Nothing
            _ValIBSUF_infep_J = Nothing
            _ValIBSMunicipio_infep_J = Nothing
            _PorcentReducaoCBS_infep_J = Nothing
            _PorcentReducaoIBS_infep_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As _ItensNotaFiscalEntProduto.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
            Dim retVal As JoinCondition = Nothing
            Dim joinColumnName As String
            ' Without a source clause the column name is used unqualified, so the key is just the
            ' parameter name with every "@" removed, not only a leading one.
            If (FromJoinClause Is Nothing) Then
                joinColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' Reads the private _joinparameter of the other JoinClause instance, which Visual
                ' Basic allows within the same class. The alias comes from that clause, not from
                ' this one, so the name is qualified by the table the other clause joined.
                joinColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' An existing condition under the same key wins. The Operand argument is then ignored,
            ' so asking again for the same column with a different operand returns the first
            ' condition unchanged.
            If (_joinparameter.JoinConditions.ContainsKey(joinColumnName)) Then
                retVal = _joinparameter.JoinConditions.Item(joinColumnName)
            Else
                ' Only the name, parameter and operand come from the caller. The remaining
                ' constructor arguments are always an empty string, False and two Nothing values.
                retVal = New JoinCondition(joinColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Registers the new condition on the shared JoinParameter. ClearJoinConditions
                ' later empties that parameter's JoinConditions collection, which removes it
                ' again.
                _joinparameter.AddJoinCondition(retVal)
            End If

            ' On both paths the caller gets the object held for the key, so changes made to the
            ' returned condition affect the one the JoinParameter keeps.
            Return retVal
        End Function

        ''' <summary>
        ''' The first read fetches the condition from TearOff and stores it in its slot. Later reads
        ''' skip TearOff and return the stored object.
        ''' </summary>
        Public ReadOnly Property Empresa_infep() As JoinCondition
            Get
                ' Nothing is the only state that triggers a fetch. This branch runs on the first
                ' read and again only after ClearJoinConditions has emptied the slot.
                If (_Empresa_infep_J Is Nothing) Then
                    _Empresa_infep_J = TearOff.Empresa_infep
                End If
                Return _Empresa_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Reading this property also creates the tear-off on first use, because TearOff builds
        ''' itself when _tearOff is still Nothing.
        ''' </summary>
        Public ReadOnly Property NumNfe_infep() As JoinCondition
            Get
                If (_NumNfe_infep_J Is Nothing) Then
                    _NumNfe_infep_J = TearOff.NumNfe_infep
                End If
                Return _NumNfe_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Filling this slot leaves every other slot untouched, so only the properties actually
        ''' read hold a cached condition.
        ''' </summary>
        Public ReadOnly Property Num_infep() As JoinCondition
            Get
                If (_Num_infep_J Is Nothing) Then
                    _Num_infep_J = TearOff.Num_infep
                End If
                Return _Num_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Returns the same JoinCondition object on every read until ClearJoinConditions, so
        ''' changes made through one reference are seen through later reads.
        ''' </summary>
        Public ReadOnly Property NumProd_infep() As JoinCondition
            Get
                If (_NumProd_infep_J Is Nothing) Then
                    _NumProd_infep_J = TearOff.NumProd_infep
                End If
                Return _NumProd_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Two reads with no clear in between call TearOff for this column only once.
        ''' </summary>
        Public ReadOnly Property DescrProd_infep() As JoinCondition
            Get
                If (_DescrProd_infep_J Is Nothing) Then
                    _DescrProd_infep_J = TearOff.DescrProd_infep
                End If
                Return _DescrProd_infep_J
            End Get
        End Property

        ''' <summary>
        ''' After ClearJoinConditions this property asks TearOff again. The object asked is still
        ''' the one kept in _tearOff, since a clear does not reset it.
        ''' </summary>
        Public ReadOnly Property Unid_infep() As JoinCondition
            Get
                If (_Unid_infep_J Is Nothing) Then
                    _Unid_infep_J = TearOff.Unid_infep
                End If
                Return _Unid_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Caches whatever TearOff.Qtde_infep returns. If that is Nothing, the slot stays Nothing
        ''' and the next read asks TearOff again.
        ''' </summary>
        Public ReadOnly Property Qtde_infep() As JoinCondition
            Get
                If (_Qtde_infep_J Is Nothing) Then
                    _Qtde_infep_J = TearOff.Qtde_infep
                End If
                Return _Qtde_infep_J
            End Get
        End Property

        ''' <summary>
        ''' This getter does no key lookup in JoinConditions. Unlike AddJoinCondition, it relies
        ''' only on its own slot and on TearOff.
        ''' </summary>
        Public ReadOnly Property ValUnit_infep() As JoinCondition
            Get
                If (_ValUnit_infep_J Is Nothing) Then
                    _ValUnit_infep_J = TearOff.ValUnit_infep
                End If
                Return _ValUnit_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Read-only, so callers can use the returned condition but cannot replace the cached one.
        ''' Only ClearJoinConditions empties this slot.
        ''' </summary>
        Public ReadOnly Property PorcDescProd_infep() As JoinCondition
            Get
                If (_PorcDescProd_infep_J Is Nothing) Then
                    _PorcDescProd_infep_J = TearOff.PorcDescProd_infep
                End If
                Return _PorcDescProd_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern. The slot is filled on the first read and returned as is afterwards.
        ''' </summary>
        Public ReadOnly Property ValTotProd_infep() As JoinCondition
            Get
                If (_ValTotProd_infep_J Is Nothing) Then
                    _ValTotProd_infep_J = TearOff.ValTotProd_infep
                End If
                Return _ValTotProd_infep_J
            End Get
        End Property

        ''' <summary>
        ''' The property and slot keep the capitalised "Infep" of the tear-off member they read, so
        ''' the name here must match TearOff's member exactly.
        ''' </summary>
        Public ReadOnly Property PorcIPI_Infep() As JoinCondition
            Get
                If (_PorcIPI_Infep_J Is Nothing) Then
                    _PorcIPI_Infep_J = TearOff.PorcIPI_Infep
                End If
                Return _PorcIPI_Infep_J
            End Get
        End Property

        ''' <summary>
        ''' The slot belongs to this clause alone, so a second JoinClause over another JoinParameter
        ''' keeps its own condition for this column.
        ''' </summary>
        Public ReadOnly Property ValIpi_infep() As JoinCondition
            Get
                If (_ValIpi_infep_J Is Nothing) Then
                    _ValIpi_infep_J = TearOff.ValIpi_infep
                End If
                Return _ValIpi_infep_J
            End Get
        End Property

        ''' <summary>
        ''' The first read goes through TearOff, which may build the tear-off object as a side
        ''' effect.
        ''' </summary>
        Public ReadOnly Property IpiIncideICMS_infep() As JoinCondition
            Get
                If (_IpiIncideICMS_infep_J Is Nothing) Then
                    _IpiIncideICMS_infep_J = TearOff.IpiIncideICMS_infep
                End If
                Return _IpiIncideICMS_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Spelled with "Infep" like its tear-off member. The cached value is replaced only after
        ''' ClearJoinConditions resets the slot.
        ''' </summary>
        Public ReadOnly Property PorcICMS_Infep() As JoinCondition
            Get
                If (_PorcICMS_Infep_J Is Nothing) Then
                    _PorcICMS_Infep_J = TearOff.PorcICMS_Infep
                End If
                Return _PorcICMS_Infep_J
            End Get
        End Property

        ''' <summary>
        ''' Reads TearOff only while the slot is Nothing, so the tear-off's own result for this
        ''' column is fetched at most once between clears.
        ''' </summary>
        Public ReadOnly Property PorcReduc_Infep() As JoinCondition
            Get
                If (_PorcReduc_Infep_J Is Nothing) Then
                    _PorcReduc_Infep_J = TearOff.PorcReduc_Infep
                End If
                Return _PorcReduc_Infep_J
            End Get
        End Property

        ''' <summary>
        ''' Lazy and cached like the other column properties. It is reset to Nothing only by
        ''' ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property ValBaseIcms_Infep() As JoinCondition
            Get
                If (_ValBaseIcms_Infep_J Is Nothing) Then
                    _ValBaseIcms_Infep_J = TearOff.ValBaseIcms_Infep
                End If
                Return _ValBaseIcms_Infep_J
            End Get
        End Property

        ''' <summary>
        ''' Returning the slot rather than calling TearOff on each read keeps one condition object
        ''' per column for the clause.
        ''' </summary>
        Public ReadOnly Property ValIcmsProd_infep() As JoinCondition
            Get
                If (_ValIcmsProd_infep_J Is Nothing) Then
                    _ValIcmsProd_infep_J = TearOff.ValIcmsProd_infep
                End If
                Return _ValIcmsProd_infep_J
            End Get
        End Property

        ''' <summary>
        ''' If TearOff yields Nothing here, nothing is cached, and every read calls TearOff until a
        ''' non-Nothing condition comes back.
        ''' </summary>
        Public ReadOnly Property St_infep() As JoinCondition
            Get
                If (_St_infep_J Is Nothing) Then
                    _St_infep_J = TearOff.St_infep
                End If
                Return _St_infep_J
            End Get
        End Property

        ''' <summary>
        ''' The slot, once set, survives ClearResultColumn, which touches only result columns.
        ''' </summary>
        Public ReadOnly Property ClassFisc_infep() As JoinCondition
            Get
                If (_ClassFisc_infep_J Is Nothing) Then
                    _ClassFisc_infep_J = TearOff.ClassFisc_infep
                End If
                Return _ClassFisc_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Same lazy fetch. Calling AddJoinCondition for this column does not fill this slot, since
        ''' only this getter assigns it.
        ''' </summary>
        Public ReadOnly Property ValOutras_infep() As JoinCondition
            Get
                If (_ValOutras_infep_J Is Nothing) Then
                    _ValOutras_infep_J = TearOff.ValOutras_infep
                End If
                Return _ValOutras_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Fetched on first read from the shared tear-off, then returned from the slot.
        ''' </summary>
        Public ReadOnly Property ValIsenta_infep() As JoinCondition
            Get
                If (_ValIsenta_infep_J Is Nothing) Then
                    _ValIsenta_infep_J = TearOff.ValIsenta_infep
                End If
                Return _ValIsenta_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Cached per clause. After ClearJoinConditions the next read fetches it afresh from
        ''' TearOff.
        ''' </summary>
        Public ReadOnly Property NCM_infep() As JoinCondition
            Get
                If (_NCM_infep_J Is Nothing) Then
                    _NCM_infep_J = TearOff.NCM_infep
                End If
                Return _NCM_infep_J
            End Get
        End Property

        ''' <summary>
        ''' The first read creates the slot's value; later reads return that same object.
        ''' </summary>
        Public ReadOnly Property CFOP_infep() As JoinCondition
            Get
                If (_CFOP_infep_J Is Nothing) Then
                    _CFOP_infep_J = TearOff.CFOP_infep
                End If
                Return _CFOP_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Lazily filled from TearOff, and kept until ClearJoinConditions sets the slot back to
        ''' Nothing.
        ''' </summary>
        Public ReadOnly Property CreditaIPI_infep() As JoinCondition
            Get
                If (_CreditaIPI_infep_J Is Nothing) Then
                    _CreditaIPI_infep_J = TearOff.CreditaIPI_infep
                End If
                Return _CreditaIPI_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Same pattern. A Nothing result from TearOff is not cached, so the fetch repeats on the
        ''' next read.
        ''' </summary>
        Public ReadOnly Property PorcReducIPI_infep() As JoinCondition
            Get
                If (_PorcReducIPI_infep_J Is Nothing) Then
                    _PorcReducIPI_infep_J = TearOff.PorcReducIPI_infep
                End If
                Return _PorcReducIPI_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Fetched once per clear from the tear-off over this clause's JoinParameter.
        ''' </summary>
        Public ReadOnly Property ValBaseIPI_infep() As JoinCondition
            Get
                If (_ValBaseIPI_infep_J Is Nothing) Then
                    _ValBaseIPI_infep_J = TearOff.ValBaseIPI_infep
                End If
                Return _ValBaseIPI_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Returns the cached condition. ClearResultColumn leaves it in place.
        ''' </summary>
        Public ReadOnly Property ValOutrasIPI_infep() As JoinCondition
            Get
                If (_ValOutrasIPI_infep_J Is Nothing) Then
                    _ValOutrasIPI_infep_J = TearOff.ValOutrasIPI_infep
                End If
                Return _ValOutrasIPI_infep_J
            End Get
        End Property

        ''' <summary>
        ''' The slot is filled only by reading this property, never by reading the other column
        ''' properties.
        ''' </summary>
        Public ReadOnly Property ValIsentaIPI_infep() As JoinCondition
            Get
                If (_ValIsentaIPI_infep_J Is Nothing) Then
                    _ValIsentaIPI_infep_J = TearOff.ValIsentaIPI_infep
                End If
                Return _ValIsentaIPI_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Lazily fetched from TearOff, then returned from the slot on every later read.
        ''' </summary>
        Public ReadOnly Property ValFrete_infep() As JoinCondition
            Get
                If (_ValFrete_infep_J Is Nothing) Then
                    _ValFrete_infep_J = TearOff.ValFrete_infep
                End If
                Return _ValFrete_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Same lazy caching. After ClearJoinConditions the first read goes back to TearOff.
        ''' </summary>
        Public ReadOnly Property ValSeguro_infep() As JoinCondition
            Get
                If (_ValSeguro_infep_J Is Nothing) Then
                    _ValSeguro_infep_J = TearOff.ValSeguro_infep
                End If
                Return _ValSeguro_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Fetched once from TearOff and returned from the slot until the next ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property ValDespAcess_infep() As JoinCondition
            Get
                If (_ValDespAcess_infep_J Is Nothing) Then
                    _ValDespAcess_infep_J = TearOff.ValDespAcess_infep
                End If
                Return _ValDespAcess_infep_J
            End Get
        End Property

        ''' <summary>
        ''' The cached object is shared by every caller of this property on the same clause.
        ''' </summary>
        Public ReadOnly Property ValDesconto_infep() As JoinCondition
            Get
                If (_ValDesconto_infep_J Is Nothing) Then
                    _ValDesconto_infep_J = TearOff.ValDesconto_infep
                End If
                Return _ValDesconto_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern. The slot is reset by ClearJoinConditions along with every other slot.
        ''' </summary>
        Public ReadOnly Property ValBaseICMSFrete_infep() As JoinCondition
            Get
                If (_ValBaseICMSFrete_infep_J Is Nothing) Then
                    _ValBaseICMSFrete_infep_J = TearOff.ValBaseICMSFrete_infep
                End If
                Return _ValBaseICMSFrete_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Fills its slot from TearOff on the first read only.
        ''' </summary>
        Public ReadOnly Property ValICMSFrete_infep() As JoinCondition
            Get
                If (_ValICMSFrete_infep_J Is Nothing) Then
                    _ValICMSFrete_infep_J = TearOff.ValICMSFrete_infep
                End If
                Return _ValICMSFrete_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Returns the stored condition, or fetches it first when the slot is still Nothing.
        ''' </summary>
        Public ReadOnly Property ValOutrasFrete_infep() As JoinCondition
            Get
                If (_ValOutrasFrete_infep_J Is Nothing) Then
                    _ValOutrasFrete_infep_J = TearOff.ValOutrasFrete_infep
                End If
                Return _ValOutrasFrete_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Lazily filled, and cleared only together with the other slots in ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property ValIsentaFrete_infep() As JoinCondition
            Get
                If (_ValIsentaFrete_infep_J Is Nothing) Then
                    _ValIsentaFrete_infep_J = TearOff.ValIsentaFrete_infep
                End If
                Return _ValIsentaFrete_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Same lazy fetch from the shared tear-off, cached per clause.
        ''' </summary>
        Public ReadOnly Property ValBaseICMSSeguro_infep() As JoinCondition
            Get
                If (_ValBaseICMSSeguro_infep_J Is Nothing) Then
                    _ValBaseICMSSeguro_infep_J = TearOff.ValBaseICMSSeguro_infep
                End If
                Return _ValBaseICMSSeguro_infep_J
            End Get
        End Property

        ''' <summary>
        ''' The first read goes through TearOff, and later reads return the slot unchanged.
        ''' </summary>
        Public ReadOnly Property ValICMSSeguro_infep() As JoinCondition
            Get
                If (_ValICMSSeguro_infep_J Is Nothing) Then
                    _ValICMSSeguro_infep_J = TearOff.ValICMSSeguro_infep
                End If
                Return _ValICMSSeguro_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Cached until ClearJoinConditions. ClearResultColumn does not affect it.
        ''' </summary>
        Public ReadOnly Property ValOutrasSeguro_infep() As JoinCondition
            Get
                If (_ValOutrasSeguro_infep_J Is Nothing) Then
                    _ValOutrasSeguro_infep_J = TearOff.ValOutrasSeguro_infep
                End If
                Return _ValOutrasSeguro_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Same pattern. A Nothing from TearOff leaves the slot empty for the next read.
        ''' </summary>
        Public ReadOnly Property ValIsentaSeguro_infep() As JoinCondition
            Get
                If (_ValIsentaSeguro_infep_J Is Nothing) Then
                    _ValIsentaSeguro_infep_J = TearOff.ValIsentaSeguro_infep
                End If
                Return _ValIsentaSeguro_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Fetched on first read and then kept in its slot.
        ''' </summary>
        Public ReadOnly Property ValBaseICMSDespAcess_infep() As JoinCondition
            Get
                If (_ValBaseICMSDespAcess_infep_J Is Nothing) Then
                    _ValBaseICMSDespAcess_infep_J = TearOff.ValBaseICMSDespAcess_infep
                End If
                Return _ValBaseICMSDespAcess_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Lazily filled from TearOff. Each clause keeps its own copy of the reference.
        ''' </summary>
        Public ReadOnly Property ValICMSDespAcess_infep() As JoinCondition
            Get
                If (_ValICMSDespAcess_infep_J Is Nothing) Then
                    _ValICMSDespAcess_infep_J = TearOff.ValICMSDespAcess_infep
                End If
                Return _ValICMSDespAcess_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Returns the slot once it is set. Until then, it asks TearOff.
        ''' </summary>
        Public ReadOnly Property ValOutrasDespAcess_infep() As JoinCondition
            Get
                If (_ValOutrasDespAcess_infep_J Is Nothing) Then
                    _ValOutrasDespAcess_infep_J = TearOff.ValOutrasDespAcess_infep
                End If
                Return _ValOutrasDespAcess_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Same lazy caching, reset only through ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property ValIsentaDespAcess_infep() As JoinCondition
            Get
                If (_ValIsentaDespAcess_infep_J Is Nothing) Then
                    _ValIsentaDespAcess_infep_J = TearOff.ValIsentaDespAcess_infep
                End If
                Return _ValIsentaDespAcess_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Fetched from TearOff on first read, with later reads served from the slot.
        ''' </summary>
        Public ReadOnly Property ValBaseICMSSub_infep() As JoinCondition
            Get
                If (_ValBaseICMSSub_infep_J Is Nothing) Then
                    _ValBaseICMSSub_infep_J = TearOff.ValBaseICMSSub_infep
                End If
                Return _ValBaseICMSSub_infep_J
            End Get
        End Property

        ''' <summary>
        ''' Last column property here, following the same rule: fetch while the slot is Nothing, and
        ''' otherwise return the cached condition.
        ''' </summary>
        Public ReadOnly Property ValICMSSub_infep() As JoinCondition
            Get
                If (_ValICMSSub_infep_J Is Nothing) Then
                    _ValICMSSub_infep_J = TearOff.ValICMSSub_infep
                End If
                Return _ValICMSSub_infep_J
            End Get
        End Property


    End Class
#End Region

End Class
