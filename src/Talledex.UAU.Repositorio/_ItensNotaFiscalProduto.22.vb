' Builds join conditions and joined-table result columns for the product-line entity, working on
' one DAL.JoinParameter held by each JoinClause. AddJoinCondition turns a UAUADODB.Parameter name
' into column text, either bare or qualified by another clause's join alias. It keeps one
' JoinCondition per distinct text in the parameter's JoinConditions dictionary. The per-column
' properties fetch their condition through the lazily built TearOff object and cache it in a
' private field. ClearJoinConditions empties the dictionary and those caches together, so a new
' column needs its field, its property and its reset line added as a set.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports Talledex.UAU.DAL


Partial Public MustInherit Class _ItensNotaFiscalProduto
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class JoinClause

        ''' <summary>
        ''' A JoinClause wraps one DAL.JoinParameter. All its members read or change that object, so
        ''' two JoinClause instances built on the same parameter share conditions and result
        ''' columns. The argument is not checked. If Nothing is stored, AddResultColumn,
        ''' ClearResultColumn and AddJoinCondition then raise NullReferenceException.
        ''' </summary>
        Public Sub New(ByVal JParameter As DAL.JoinParameter)
            ' Only the reference is stored here. _tearOff is left alone, so it stays Nothing until
            ' the TearOff property is first read.
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built on the first read and kept afterwards. Every property below therefore works
        ''' through a single TearOffJoinParameter, which is built on the same join parameter as this
        ''' clause. A clause whose column properties are never read never builds one.
        ''' </summary>
        Public ReadOnly Property [TearOff] As TearOffJoinParameter
            Get
                ' The test runs on every read but is true only the first time. The getter keeps
                ' what it builds, and nothing in this class sets _tearOff back to Nothing.
                If _tearOff Is Nothing Then
                    ' The TearOffJoinParameter receives the same _joinparameter object that this
                    ' clause holds, so a clause built with Nothing passes Nothing on here as well.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The name goes to the join parameter unchanged. Any check for empty, unknown or repeated
        ''' names is left to AddResultColumnFromJoinedTable.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The text reaches the join parameter exactly as given. Unlike AddJoinCondition, no
            ' "@" is removed and no alias or brackets are added.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Affects only the result columns taken from the joined table. Join conditions and the
        ''' cached properties below are not touched.
        ''' </summary>
        Public Sub ClearResultColumn()
            ' Every JoinClause built on the same join parameter forwards here, so clearing through
            ' any one of them clears the joined result columns for all of them.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The join parameter's condition dictionary is emptied and the cached fields behind the
        ''' properties below are set back to Nothing, so a property read after this call registers a
        ''' new condition. The TearOff instance is kept. Protected, so only derived classes can
        ''' clear.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' If _joinparameter is Nothing, this line throws before any field below is reset, and
            ' the caches stay as they were. On success the dictionary is emptied first and every
            ' cache after it, so no cached condition outlives its dictionary entry.
            _joinparameter.JoinConditions.Clear()
            ' Every cached _J field is listed here in the same order as the ColumnNames constants.
            ' A field left off this list would keep handing out its old condition after the
            ' dictionary has been emptied, and a fresh read would never reach TearOff again.
            _Empresa_infp_J = Nothing
            _NumNf_infp_J = Nothing
            _Num_infp_J = Nothing
            _NumProd_infp_J = Nothing
            _DescrProd_infp_J = Nothing
            _Unid_infp_J = Nothing
            _Qtde_infp_J = Nothing
            _ValUnit_infp_J = Nothing
            _PorcDescProd_infp_J = Nothing
            _ValTotProd_infp_J = Nothing
            _PorcIPI_Infp_J = Nothing
            _ValIpi_infp_J = Nothing
            _IpiIncideICMS_infp_J = Nothing
            _PorcICMS_Infp_J = Nothing
            _PorcReduc_Infp_J = Nothing
            _ValBaseIcms_Infp_J = Nothing
            _ValIcmsProd_infp_J = Nothing
            _St_infp_J = Nothing
            _ClassFisc_infp_J = Nothing
            _ValOutras_infp_J = Nothing
            _ValIsenta_infp_J = Nothing
            _NCM_infp_J = Nothing
            _ExTIPI_infp_J = Nothing
            _CFOP_infp_J = Nothing
            _IVA_infp_J = Nothing
            _DebitaIPI_infp_J = Nothing
            _PorcReducIPI_infp_J = Nothing
            _ValBaseIPI_infp_J = Nothing
            _ValOutrasIPI_infp_J = Nothing
            _ValIsentaIPI_infp_J = Nothing
            _ValFrete_infp_J = Nothing
            _ValSeguro_infp_J = Nothing
            _ValDespAcess_infp_J = Nothing
            _ValDesconto_infp_J = Nothing
            ' The twelve per-charge ICMS caches for freight, insurance and accessory expenses are
            ' reset as a block, four per charge, in the same order as their properties.
            _ValBaseICMSFrete_infp_J = Nothing
            _ValICMSFrete_infp_J = Nothing
            _ValOutrasFrete_infp_J = Nothing
            _ValIsentaFrete_infp_J = Nothing
            _ValBaseICMSSeguro_infp_J = Nothing
            _ValICMSSeguro_infp_J = Nothing
            _ValOutrasSeguro_infp_J = Nothing
            _ValIsentaSeguro_infp_J = Nothing
            _ValBaseICMSDespAcess_infp_J = Nothing
            _ValICMSDespAcess_infp_J = Nothing
            _ValOutrasDespAcess_infp_J = Nothing
            _ValIsentaDespAcess_infp_J = Nothing
            _ValBaseICMSSub_infp_J = Nothing
            _ValICMSSub_infp_J = Nothing
            _PorcICMSSub_infp_J = Nothing
            _Tipo_infp_J = Nothing
            _NumSTPis_infp_J = Nothing
            _NumSTCofins_infp_J = Nothing
            _ValBasePisDebito_infp_J = Nothing
            _PorcPisDebito_infp_J = Nothing
            _ValPisDebito_infp_J = Nothing
            _ValBaseCofinsDebito_infp_J = Nothing
            _PorcCofinsDebito_infp_J = Nothing
            _ValCofinsDebito_infp_J = Nothing
            _CodigoEAN_infp_J = Nothing
            _ModalidadeBaseICMS_infp_J = Nothing
            _ModalidadeBaseICMSSub_infp_J = Nothing
            _PorcMargemICMSSub_infp_J = Nothing
            _PorcReducICMSSub_infp_J = Nothing
            _StIPI_infp_J = Nothing
            _MotivoDesoneracaoICMS_infp_J = Nothing
            _STPis_infp_J = Nothing
            _STCofins_infp_J = Nothing
            _NumSTIcms_infp_J = Nothing
            _ValTotBaseICMS_infp_J = Nothing
            _ValTotICMS_infp_J = Nothing
            _ValTotOutras_infp_J = Nothing
            _ValTotIsenta_infp_J = Nothing
            _CodNatOper_infp_J = Nothing
            _NumSTIpi_infp_J = Nothing
            _NumApi_infp_J = Nothing
            _CEST_infp_J = Nothing
            _NumCSOSN_infp_J = Nothing
            _CSOSN_infp_J = Nothing
            _OrigemProduto_infp_J = Nothing
            _PorcCreditoSimplesNacional_infp_J = Nothing
            _ValCreditoSimplesNacional_infp_J = Nothing
            _ValBaseIPIFrete_infp_J = Nothing
            _ValIPIFrete_infp_J = Nothing
            _ValOutrasIPIFrete_infp_J = Nothing
            _ValIsentaIPIFrete_infp_J = Nothing
            _ValBaseIPISeguro_infp_J = Nothing
            _ValIPISeguro_infp_J = Nothing
            _ValOutrasIPISeguro_infp_J = Nothing
            _ValIsentaIPISeguro_infp_J = Nothing
            _ValBaseIPIDespAcess_infp_J = Nothing
            _ValIPIDespAcess_infp_J = Nothing
            _ValOutrasIPIDespAcess_infp_J = Nothing
            _ValIsentaIPIDespAcess_infp_J = Nothing
            _ValTotBaseIPI_infp_J = Nothing
            _ValTotIPI_infp_J = Nothing
            _ValTotOutrasIPI_infp_J = Nothing
            _ValTotIsentaIPI_infp_J = Nothing
            _NumMscPlc_infp_J = Nothing
            _AnoPlc_infp_J = Nothing
            _ContaPlc_infp_J = Nothing
            _PorcICMSInter_infp_J = Nothing
            _PorcICMSUFDest_infp_J = Nothing
            _ValBaseICMSUFDest_infp_J = Nothing
            _ValICMSUFDest_infp_J = Nothing
            _PorcICMSDiferido_infp_J = Nothing
            _ValICMSDiferido_infp_J = Nothing
            _CodigoTbfi_infp_J = Nothing
            _ValCMSDesonerado_infp_J = Nothing
            ' The CBS and IBS caches, including the Reg set, are reset in the same pass, so they
            ' follow the same clear rules as the older tax columns.
            _STCBS_infp_J = Nothing
            _NumSTCBS_infp_J = Nothing
            _ClassTribCBS_infp_J = Nothing
            _NumCTCBS_infp_J = Nothing
            _PorcCBS_infp_J = Nothing
            _PorcCBSEfetiva_infp_J = Nothing
            _PorcIBSUF_infp_J = Nothing
            _PorcIBSUFEfetiva_infp_J = Nothing
            _PorcIBSMunicipio_infp_J = Nothing
            _PorcIBSMunicipioEfetiva_infp_J = Nothing
            _ValBaseCBSIBS_infp_J = Nothing
            _ValCBS_infp_J = Nothing
            _ValIBSUF_infp_J = Nothing
            _ValIBSMunicipio_infp_J = Nothing
            _PorcentReducaoCBS_infp_J = Nothing
            _PorcentReducaoIBS_infp_J = Nothing
            _STCBSReg_infp_J = Nothing
            _NumSTCBSReg_infp_J = Nothing
            _ClassTribCBSReg_infp_J = Nothing
            _NumCTCBSReg_infp_J = Nothing
            _PorcCBSReg_infp_J = Nothing
            _PorcIBSUFReg_infp_J = Nothing
            _PorcIBSMunicipioReg_infp_J = Nothing
            _ValCBSReg_infp_J = Nothing
            _ValIBSUFReg_infp_J = Nothing
            ' After this last reset every cache field is back to Nothing, as in the field
            ' initializers of a newly built clause.
            _ValIBSMunicipioReg_infp_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition registered for the derived column text, creating and registering
        ''' it on the first call for that text. Because the same instance comes back on repeat
        ''' calls, changes a caller makes to it are seen by the join. FromJoinClause may be Nothing.
        ''' ColumnParameter may not, because its Name is read straight away and Nothing raises
        ''' NullReferenceException.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As _ItensNotaFiscalProduto.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            ' This holds either the bare name or the alias-qualified form, and it serves both as
            ' the JoinCondition's column text and as the dictionary key. Passing this same clause
            ' as FromJoinClause qualifies the name with its own alias. A name with no "@", such as
            ' "Qtde_infp", passes through Replace unchanged.
            Dim column As String

            ' Nothing here selects the unqualified column text. Any clause passed in is used only
            ' for its join alias.
            If FromJoinClause Is Nothing Then
                ' Replace removes every "@" in the name, not only a leading one, so
                ' "@Empresa_infp" becomes "Empresa_infp". With no FromJoinClause the column text
                ' is the bare name, neither qualified nor bracketed.
                column = ColumnParameter.Name.Replace("@", "")
            Else
                ' The column is qualified with the alias of the other clause's join, not this
                ' clause's own. For alias "T2" and parameter "@NumNf_infp" the text is
                ' "[T2].[NumNf_infp]". Both parts are wrapped in brackets here, while the
                ' unqualified form above gets no brackets.
                column = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' Whichever branch runs below, this ends up referring to the instance stored in
            ' JoinConditions under the column key.
            Dim join As JoinCondition

            ' The key is the column text built above, so one parameter gives two different
            ' conditions depending on whether FromJoinClause was passed: "Qtde_infp" and
            ' "[T2].[Qtde_infp]" are separate keys. A later call with a key already present
            ' returns the condition created first, as it was created, and the ColumnParameter
            ' passed this time is not stored anywhere.
            If _joinparameter.JoinConditions.ContainsKey(column) Then
                ' ContainsKey was checked just above, so Item finds the entry. On this path the
                ' Operand given to this call is ignored, just as ColumnParameter is, and the
                ' condition keeps the operand it was created with.
                join = _joinparameter.JoinConditions.Item(column)
            Else
                ' The new condition takes the column text, the parameter object itself and the
                ' Operand, which is Equal when the argument is omitted. The other arguments are
                ' the same for every condition made here: an empty string, False and two Nothing
                ' values.
                join = New JoinCondition(column, ColumnParameter, "", Operand, False, Nothing, Nothing)

                ' Registering happens only after the key check, so a key is added once. This
                ' relies on AddJoinCondition storing the condition under the same column text that
                ' the lookup above uses. If it stored it under any other text, every call would
                ' create another condition.
                _joinparameter.AddJoinCondition(join)
            End If

            ' The returned instance may have been created by an earlier call with a different
            ' ColumnParameter.
            Return join
        End Function

#Region "MyGeneration Properties"
        ''' <summary>
        ''' Each property below follows this pattern: the first read asks TearOff for the condition
        ''' and keeps it in a private field, and later reads return that same instance without
        ''' asking TearOff again. A Nothing result is not kept, so the next read asks TearOff again.
        ''' One JoinClause therefore hands out one instance per column until ClearJoinConditions.
        ''' </summary>
        Private _Empresa_infp_J As JoinCondition = Nothing
        ''' <summary>
        ''' On a fresh clause, the first read here runs the whole chain: the TearOff getter builds
        ''' the TearOffJoinParameter, its Empresa_infp member supplies the condition, and the
        ''' private field keeps it.
        ''' </summary>
        Public ReadOnly Property Empresa_infp() As JoinCondition
            Get
                ' Only a Nothing field triggers a fetch. A cached condition that a caller has
                ' since modified comes back in its modified state and is not refreshed from
                ' TearOff.
                If _Empresa_infp_J Is Nothing Then
                    _Empresa_infp_J = TearOff.Empresa_infp
                End If
                ' This is Nothing only when TearOff.Empresa_infp itself gave Nothing, because
                ' otherwise the check above has filled the field.
                Return _Empresa_infp_J
            End Get
        End Property

        Private _NumNf_infp_J As JoinCondition = Nothing
        ''' <summary>
        ''' Each column keeps its own private field, so reading NumNf_infp neither fetches nor
        ''' caches the condition of any other column.
        ''' </summary>
        Public ReadOnly Property NumNf_infp() As JoinCondition
            Get
                If _NumNf_infp_J Is Nothing Then
                    ' The TearOff member read here has the same name as this property, and that
                    ' pairing ties each property to its own column. A block copied for a new
                    ' column needs both names changed, as well as its field and its reset line in
                    ' ClearJoinConditions.
                    _NumNf_infp_J = TearOff.NumNf_infp
                End If
                Return _NumNf_infp_J
            End Get
        End Property

        Private _Num_infp_J As JoinCondition = Nothing
        ''' <summary>
        ''' Trace of two reads: the first finds _Num_infp_J Nothing, stores what TearOff.Num_infp
        ''' returns (say condition C) and returns C. The second finds C already stored and returns
        ''' it without touching TearOff.
        ''' </summary>
        Public ReadOnly Property Num_infp() As JoinCondition
            Get
                If _Num_infp_J Is Nothing Then
                    _Num_infp_J = TearOff.Num_infp
                End If
                Return _Num_infp_J
            End Get
        End Property

        Private _NumProd_infp_J As JoinCondition = Nothing
        ''' <summary>
        ''' Like every property here it is ReadOnly. Callers can change the returned JoinCondition
        ''' but cannot put another in its place, and only ClearJoinConditions drops the cached
        ''' instance.
        ''' </summary>
        Public ReadOnly Property NumProd_infp() As JoinCondition
            Get
                If _NumProd_infp_J Is Nothing Then
                    _NumProd_infp_J = TearOff.NumProd_infp
                End If
                Return _NumProd_infp_J
            End Get
        End Property

        Private _DescrProd_infp_J As JoinCondition = Nothing
        Public ReadOnly Property DescrProd_infp() As JoinCondition
            Get
                If _DescrProd_infp_J Is Nothing Then
                    _DescrProd_infp_J = TearOff.DescrProd_infp
                End If
                Return _DescrProd_infp_J
            End Get
        End Property

        Private _Unid_infp_J As JoinCondition = Nothing
        Public ReadOnly Property Unid_infp() As JoinCondition
            Get
                If _Unid_infp_J Is Nothing Then
                    _Unid_infp_J = TearOff.Unid_infp
                End If
                Return _Unid_infp_J
            End Get
        End Property

        Private _Qtde_infp_J As JoinCondition = Nothing
        ''' <summary>
        ''' After ClearJoinConditions sets _Qtde_infp_J back to Nothing, the next read asks TearOff
        ''' again. A reference taken before the clear and one taken after it may therefore be
        ''' different instances.
        ''' </summary>
        Public ReadOnly Property Qtde_infp() As JoinCondition
            Get
                If _Qtde_infp_J Is Nothing Then
                    _Qtde_infp_J = TearOff.Qtde_infp
                End If
                Return _Qtde_infp_J
            End Get
        End Property

        Private _ValUnit_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValUnit_infp() As JoinCondition
            Get
                If _ValUnit_infp_J Is Nothing Then
                    _ValUnit_infp_J = TearOff.ValUnit_infp
                End If
                Return _ValUnit_infp_J
            End Get
        End Property

        Private _PorcDescProd_infp_J As JoinCondition = Nothing
        Public ReadOnly Property PorcDescProd_infp() As JoinCondition
            Get
                If _PorcDescProd_infp_J Is Nothing Then
                    _PorcDescProd_infp_J = TearOff.PorcDescProd_infp
                End If
                Return _PorcDescProd_infp_J
            End Get
        End Property

        Private _ValTotProd_infp_J As JoinCondition = Nothing
        ''' <summary>
        ''' ValTotProd_infp is an ordinary column here. No property in this class derives it from
        ''' Qtde_infp, ValUnit_infp or PorcDescProd_infp.
        ''' </summary>
        Public ReadOnly Property ValTotProd_infp() As JoinCondition
            Get
                If _ValTotProd_infp_J Is Nothing Then
                    _ValTotProd_infp_J = TearOff.ValTotProd_infp
                End If
                Return _ValTotProd_infp_J
            End Get
        End Property

        Private _PorcIPI_Infp_J As JoinCondition = Nothing
        Public ReadOnly Property PorcIPI_Infp() As JoinCondition
            Get
                If _PorcIPI_Infp_J Is Nothing Then
                    _PorcIPI_Infp_J = TearOff.PorcIPI_Infp
                End If
                Return _PorcIPI_Infp_J
            End Get
        End Property

        Private _ValIpi_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValIpi_infp() As JoinCondition
            Get
                If _ValIpi_infp_J Is Nothing Then
                    _ValIpi_infp_J = TearOff.ValIpi_infp
                End If
                Return _ValIpi_infp_J
            End Get
        End Property

        Private _IpiIncideICMS_infp_J As JoinCondition = Nothing
        Public ReadOnly Property IpiIncideICMS_infp() As JoinCondition
            Get
                If _IpiIncideICMS_infp_J Is Nothing Then
                    _IpiIncideICMS_infp_J = TearOff.IpiIncideICMS_infp
                End If
                Return _IpiIncideICMS_infp_J
            End Get
        End Property

        Private _PorcICMS_Infp_J As JoinCondition = Nothing
        Public ReadOnly Property PorcICMS_Infp() As JoinCondition
            Get
                If _PorcICMS_Infp_J Is Nothing Then
                    _PorcICMS_Infp_J = TearOff.PorcICMS_Infp
                End If
                Return _PorcICMS_Infp_J
            End Get
        End Property

        Private _PorcReduc_Infp_J As JoinCondition = Nothing
        Public ReadOnly Property PorcReduc_Infp() As JoinCondition
            Get
                If _PorcReduc_Infp_J Is Nothing Then
                    _PorcReduc_Infp_J = TearOff.PorcReduc_Infp
                End If
                Return _PorcReduc_Infp_J
            End Get
        End Property

        Private _ValBaseIcms_Infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValBaseIcms_Infp() As JoinCondition
            Get
                If _ValBaseIcms_Infp_J Is Nothing Then
                    _ValBaseIcms_Infp_J = TearOff.ValBaseIcms_Infp
                End If
                Return _ValBaseIcms_Infp_J
            End Get
        End Property

        Private _ValIcmsProd_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValIcmsProd_infp() As JoinCondition
            Get
                If _ValIcmsProd_infp_J Is Nothing Then
                    _ValIcmsProd_infp_J = TearOff.ValIcmsProd_infp
                End If
                Return _ValIcmsProd_infp_J
            End Get
        End Property

        Private _St_infp_J As JoinCondition = Nothing
        ''' <summary>
        ''' St_infp and NumSTIcms_infp further down are separate properties with separate caches.
        ''' Reading one never fetches the other, so a join that needs both must read both.
        ''' </summary>
        Public ReadOnly Property St_infp() As JoinCondition
            Get
                If _St_infp_J Is Nothing Then
                    _St_infp_J = TearOff.St_infp
                End If
                Return _St_infp_J
            End Get
        End Property

        Private _ClassFisc_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ClassFisc_infp() As JoinCondition
            Get
                If _ClassFisc_infp_J Is Nothing Then
                    _ClassFisc_infp_J = TearOff.ClassFisc_infp
                End If
                Return _ClassFisc_infp_J
            End Get
        End Property

        Private _ValOutras_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValOutras_infp() As JoinCondition
            Get
                If _ValOutras_infp_J Is Nothing Then
                    _ValOutras_infp_J = TearOff.ValOutras_infp
                End If
                Return _ValOutras_infp_J
            End Get
        End Property

        Private _ValIsenta_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValIsenta_infp() As JoinCondition
            Get
                If _ValIsenta_infp_J Is Nothing Then
                    _ValIsenta_infp_J = TearOff.ValIsenta_infp
                End If
                Return _ValIsenta_infp_J
            End Get
        End Property

        Private _NCM_infp_J As JoinCondition = Nothing
        Public ReadOnly Property NCM_infp() As JoinCondition
            Get
                If _NCM_infp_J Is Nothing Then
                    _NCM_infp_J = TearOff.NCM_infp
                End If
                Return _NCM_infp_J
            End Get
        End Property

        Private _ExTIPI_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ExTIPI_infp() As JoinCondition
            Get
                If _ExTIPI_infp_J Is Nothing Then
                    _ExTIPI_infp_J = TearOff.ExTIPI_infp
                End If
                Return _ExTIPI_infp_J
            End Get
        End Property

        Private _CFOP_infp_J As JoinCondition = Nothing
        Public ReadOnly Property CFOP_infp() As JoinCondition
            Get
                If _CFOP_infp_J Is Nothing Then
                    _CFOP_infp_J = TearOff.CFOP_infp
                End If
                Return _CFOP_infp_J
            End Get
        End Property

        Private _IVA_infp_J As JoinCondition = Nothing
        Public ReadOnly Property IVA_infp() As JoinCondition
            Get
                If _IVA_infp_J Is Nothing Then
                    _IVA_infp_J = TearOff.IVA_infp
                End If
                Return _IVA_infp_J
            End Get
        End Property

        Private _DebitaIPI_infp_J As JoinCondition = Nothing
        Public ReadOnly Property DebitaIPI_infp() As JoinCondition
            Get
                If _DebitaIPI_infp_J Is Nothing Then
                    _DebitaIPI_infp_J = TearOff.DebitaIPI_infp
                End If
                Return _DebitaIPI_infp_J
            End Get
        End Property

        Private _PorcReducIPI_infp_J As JoinCondition = Nothing
        Public ReadOnly Property PorcReducIPI_infp() As JoinCondition
            Get
                If _PorcReducIPI_infp_J Is Nothing Then
                    _PorcReducIPI_infp_J = TearOff.PorcReducIPI_infp
                End If
                Return _PorcReducIPI_infp_J
            End Get
        End Property

        Private _ValBaseIPI_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValBaseIPI_infp() As JoinCondition
            Get
                If _ValBaseIPI_infp_J Is Nothing Then
                    _ValBaseIPI_infp_J = TearOff.ValBaseIPI_infp
                End If
                Return _ValBaseIPI_infp_J
            End Get
        End Property

        Private _ValOutrasIPI_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValOutrasIPI_infp() As JoinCondition
            Get
                If _ValOutrasIPI_infp_J Is Nothing Then
                    _ValOutrasIPI_infp_J = TearOff.ValOutrasIPI_infp
                End If
                Return _ValOutrasIPI_infp_J
            End Get
        End Property

        Private _ValIsentaIPI_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValIsentaIPI_infp() As JoinCondition
            Get
                If _ValIsentaIPI_infp_J Is Nothing Then
                    _ValIsentaIPI_infp_J = TearOff.ValIsentaIPI_infp
                End If
                Return _ValIsentaIPI_infp_J
            End Get
        End Property

        Private _ValFrete_infp_J As JoinCondition = Nothing
        ''' <summary>
        ''' ValFrete_infp, ValSeguro_infp and ValDespAcess_infp each have their own four-property
        ''' ICMS group further down, from ValBaseICMSFrete_infp to ValIsentaDespAcess_infp.
        ''' </summary>
        Public ReadOnly Property ValFrete_infp() As JoinCondition
            Get
                If _ValFrete_infp_J Is Nothing Then
                    _ValFrete_infp_J = TearOff.ValFrete_infp
                End If
                Return _ValFrete_infp_J
            End Get
        End Property

        Private _ValSeguro_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValSeguro_infp() As JoinCondition
            Get
                If _ValSeguro_infp_J Is Nothing Then
                    _ValSeguro_infp_J = TearOff.ValSeguro_infp
                End If
                Return _ValSeguro_infp_J
            End Get
        End Property

        Private _ValDespAcess_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValDespAcess_infp() As JoinCondition
            Get
                If _ValDespAcess_infp_J Is Nothing Then
                    _ValDespAcess_infp_J = TearOff.ValDespAcess_infp
                End If
                Return _ValDespAcess_infp_J
            End Get
        End Property

        Private _ValDesconto_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValDesconto_infp() As JoinCondition
            Get
                If _ValDesconto_infp_J Is Nothing Then
                    _ValDesconto_infp_J = TearOff.ValDesconto_infp
                End If
                Return _ValDesconto_infp_J
            End Get
        End Property

        Private _ValBaseICMSFrete_infp_J As JoinCondition = Nothing
        ''' <summary>
        ''' The twelve properties from here to ValIsentaDespAcess_infp come in groups of four (base,
        ''' ICMS, other, exempt) for freight, insurance and accessory expenses, in that order.
        ''' </summary>
        Public ReadOnly Property ValBaseICMSFrete_infp() As JoinCondition
            Get
                If _ValBaseICMSFrete_infp_J Is Nothing Then
                    _ValBaseICMSFrete_infp_J = TearOff.ValBaseICMSFrete_infp
                End If
                Return _ValBaseICMSFrete_infp_J
            End Get
        End Property

        Private _ValICMSFrete_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValICMSFrete_infp() As JoinCondition
            Get
                If _ValICMSFrete_infp_J Is Nothing Then
                    _ValICMSFrete_infp_J = TearOff.ValICMSFrete_infp
                End If
                Return _ValICMSFrete_infp_J
            End Get
        End Property

        Private _ValOutrasFrete_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValOutrasFrete_infp() As JoinCondition
            Get
                If _ValOutrasFrete_infp_J Is Nothing Then
                    _ValOutrasFrete_infp_J = TearOff.ValOutrasFrete_infp
                End If
                Return _ValOutrasFrete_infp_J
            End Get
        End Property

        Private _ValIsentaFrete_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValIsentaFrete_infp() As JoinCondition
            Get
                If _ValIsentaFrete_infp_J Is Nothing Then
                    _ValIsentaFrete_infp_J = TearOff.ValIsentaFrete_infp
                End If
                Return _ValIsentaFrete_infp_J
            End Get
        End Property

        Private _ValBaseICMSSeguro_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValBaseICMSSeguro_infp() As JoinCondition
            Get
                If _ValBaseICMSSeguro_infp_J Is Nothing Then
                    _ValBaseICMSSeguro_infp_J = TearOff.ValBaseICMSSeguro_infp
                End If
                Return _ValBaseICMSSeguro_infp_J
            End Get
        End Property

        Private _ValICMSSeguro_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValICMSSeguro_infp() As JoinCondition
            Get
                If _ValICMSSeguro_infp_J Is Nothing Then
                    _ValICMSSeguro_infp_J = TearOff.ValICMSSeguro_infp
                End If
                Return _ValICMSSeguro_infp_J
            End Get
        End Property

        Private _ValOutrasSeguro_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValOutrasSeguro_infp() As JoinCondition
            Get
                If _ValOutrasSeguro_infp_J Is Nothing Then
                    _ValOutrasSeguro_infp_J = TearOff.ValOutrasSeguro_infp
                End If
                Return _ValOutrasSeguro_infp_J
            End Get
        End Property

        Private _ValIsentaSeguro_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValIsentaSeguro_infp() As JoinCondition
            Get
                If _ValIsentaSeguro_infp_J Is Nothing Then
                    _ValIsentaSeguro_infp_J = TearOff.ValIsentaSeguro_infp
                End If
                Return _ValIsentaSeguro_infp_J
            End Get
        End Property

        Private _ValBaseICMSDespAcess_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValBaseICMSDespAcess_infp() As JoinCondition
            Get
                If _ValBaseICMSDespAcess_infp_J Is Nothing Then
                    _ValBaseICMSDespAcess_infp_J = TearOff.ValBaseICMSDespAcess_infp
                End If
                Return _ValBaseICMSDespAcess_infp_J
            End Get
        End Property

        Private _ValICMSDespAcess_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValICMSDespAcess_infp() As JoinCondition
            Get
                If _ValICMSDespAcess_infp_J Is Nothing Then
                    _ValICMSDespAcess_infp_J = TearOff.ValICMSDespAcess_infp
                End If
                Return _ValICMSDespAcess_infp_J
            End Get
        End Property

        Private _ValOutrasDespAcess_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValOutrasDespAcess_infp() As JoinCondition
            Get
                If _ValOutrasDespAcess_infp_J Is Nothing Then
                    _ValOutrasDespAcess_infp_J = TearOff.ValOutrasDespAcess_infp
                End If
                Return _ValOutrasDespAcess_infp_J
            End Get
        End Property

        Private _ValIsentaDespAcess_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValIsentaDespAcess_infp() As JoinCondition
            Get
                If _ValIsentaDespAcess_infp_J Is Nothing Then
                    _ValIsentaDespAcess_infp_J = TearOff.ValIsentaDespAcess_infp
                End If
                Return _ValIsentaDespAcess_infp_J
            End Get
        End Property

        Private _ValBaseICMSSub_infp_J As JoinCondition = Nothing
        ''' <summary>
        ''' The substitution base, value and rate come as three properties here. The substitution
        ''' modalidade, margin and reduction properties follow later, after the PIS and COFINS group
        ''' and CodigoEAN_infp.
        ''' </summary>
        Public ReadOnly Property ValBaseICMSSub_infp() As JoinCondition
            Get
                If _ValBaseICMSSub_infp_J Is Nothing Then
                    _ValBaseICMSSub_infp_J = TearOff.ValBaseICMSSub_infp
                End If
                Return _ValBaseICMSSub_infp_J
            End Get
        End Property

        Private _ValICMSSub_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValICMSSub_infp() As JoinCondition
            Get
                If _ValICMSSub_infp_J Is Nothing Then
                    _ValICMSSub_infp_J = TearOff.ValICMSSub_infp
                End If
                Return _ValICMSSub_infp_J
            End Get
        End Property

        Private _PorcICMSSub_infp_J As JoinCondition = Nothing
        Public ReadOnly Property PorcICMSSub_infp() As JoinCondition
            Get
                If _PorcICMSSub_infp_J Is Nothing Then
                    _PorcICMSSub_infp_J = TearOff.PorcICMSSub_infp
                End If
                Return _PorcICMSSub_infp_J
            End Get
        End Property

        Private _Tipo_infp_J As JoinCondition = Nothing
        Public ReadOnly Property Tipo_infp() As JoinCondition
            Get
                If _Tipo_infp_J Is Nothing Then
                    _Tipo_infp_J = TearOff.Tipo_infp
                End If
                Return _Tipo_infp_J
            End Get
        End Property

        Private _NumSTPis_infp_J As JoinCondition = Nothing
        ''' <summary>
        ''' NumSTPis_infp and NumSTCofins_infp come here, while their partners STPis_infp and
        ''' STCofins_infp appear further down. Each of the four caches its own condition.
        ''' </summary>
        Public ReadOnly Property NumSTPis_infp() As JoinCondition
            Get
                If _NumSTPis_infp_J Is Nothing Then
                    _NumSTPis_infp_J = TearOff.NumSTPis_infp
                End If
                Return _NumSTPis_infp_J
            End Get
        End Property

        Private _NumSTCofins_infp_J As JoinCondition = Nothing
        Public ReadOnly Property NumSTCofins_infp() As JoinCondition
            Get
                If _NumSTCofins_infp_J Is Nothing Then
                    _NumSTCofins_infp_J = TearOff.NumSTCofins_infp
                End If
                Return _NumSTCofins_infp_J
            End Get
        End Property

        Private _ValBasePisDebito_infp_J As JoinCondition = Nothing
        ''' <summary>
        ''' The PIS debit base, rate and value are followed by the same three for COFINS, so the six
        ''' properties pair up by position.
        ''' </summary>
        Public ReadOnly Property ValBasePisDebito_infp() As JoinCondition
            Get
                If _ValBasePisDebito_infp_J Is Nothing Then
                    _ValBasePisDebito_infp_J = TearOff.ValBasePisDebito_infp
                End If
                Return _ValBasePisDebito_infp_J
            End Get
        End Property

        Private _PorcPisDebito_infp_J As JoinCondition = Nothing
        Public ReadOnly Property PorcPisDebito_infp() As JoinCondition
            Get
                If _PorcPisDebito_infp_J Is Nothing Then
                    _PorcPisDebito_infp_J = TearOff.PorcPisDebito_infp
                End If
                Return _PorcPisDebito_infp_J
            End Get
        End Property

        Private _ValPisDebito_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValPisDebito_infp() As JoinCondition
            Get
                If _ValPisDebito_infp_J Is Nothing Then
                    _ValPisDebito_infp_J = TearOff.ValPisDebito_infp
                End If
                Return _ValPisDebito_infp_J
            End Get
        End Property

        Private _ValBaseCofinsDebito_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValBaseCofinsDebito_infp() As JoinCondition
            Get
                If _ValBaseCofinsDebito_infp_J Is Nothing Then
                    _ValBaseCofinsDebito_infp_J = TearOff.ValBaseCofinsDebito_infp
                End If
                Return _ValBaseCofinsDebito_infp_J
            End Get
        End Property

        Private _PorcCofinsDebito_infp_J As JoinCondition = Nothing
        Public ReadOnly Property PorcCofinsDebito_infp() As JoinCondition
            Get
                If _PorcCofinsDebito_infp_J Is Nothing Then
                    _PorcCofinsDebito_infp_J = TearOff.PorcCofinsDebito_infp
                End If
                Return _PorcCofinsDebito_infp_J
            End Get
        End Property

        Private _ValCofinsDebito_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValCofinsDebito_infp() As JoinCondition
            Get
                If _ValCofinsDebito_infp_J Is Nothing Then
                    _ValCofinsDebito_infp_J = TearOff.ValCofinsDebito_infp
                End If
                Return _ValCofinsDebito_infp_J
            End Get
        End Property

        Private _CodigoEAN_infp_J As JoinCondition = Nothing
        Public ReadOnly Property CodigoEAN_infp() As JoinCondition
            Get
                If _CodigoEAN_infp_J Is Nothing Then
                    _CodigoEAN_infp_J = TearOff.CodigoEAN_infp
                End If
                Return _CodigoEAN_infp_J
            End Get
        End Property

        Private _ModalidadeBaseICMS_infp_J As JoinCondition = Nothing
        ''' <summary>
        ''' The plain ICMS modalidade and the substitution modalidade are cached in separate fields,
        ''' so reading one leaves the other field Nothing until it is read itself.
        ''' </summary>
        Public ReadOnly Property ModalidadeBaseICMS_infp() As JoinCondition
            Get
                If _ModalidadeBaseICMS_infp_J Is Nothing Then
                    _ModalidadeBaseICMS_infp_J = TearOff.ModalidadeBaseICMS_infp
                End If
                Return _ModalidadeBaseICMS_infp_J
            End Get
        End Property

        Private _ModalidadeBaseICMSSub_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ModalidadeBaseICMSSub_infp() As JoinCondition
            Get
                If _ModalidadeBaseICMSSub_infp_J Is Nothing Then
                    _ModalidadeBaseICMSSub_infp_J = TearOff.ModalidadeBaseICMSSub_infp
                End If
                Return _ModalidadeBaseICMSSub_infp_J
            End Get
        End Property

        Private _PorcMargemICMSSub_infp_J As JoinCondition = Nothing
        Public ReadOnly Property PorcMargemICMSSub_infp() As JoinCondition
            Get
                If _PorcMargemICMSSub_infp_J Is Nothing Then
                    _PorcMargemICMSSub_infp_J = TearOff.PorcMargemICMSSub_infp
                End If
                Return _PorcMargemICMSSub_infp_J
            End Get
        End Property

        Private _PorcReducICMSSub_infp_J As JoinCondition = Nothing
        Public ReadOnly Property PorcReducICMSSub_infp() As JoinCondition
            Get
                If _PorcReducICMSSub_infp_J Is Nothing Then
                    _PorcReducICMSSub_infp_J = TearOff.PorcReducICMSSub_infp
                End If
                Return _PorcReducICMSSub_infp_J
            End Get
        End Property

        Private _StIPI_infp_J As JoinCondition = Nothing
        Public ReadOnly Property StIPI_infp() As JoinCondition
            Get
                If _StIPI_infp_J Is Nothing Then
                    _StIPI_infp_J = TearOff.StIPI_infp
                End If
                Return _StIPI_infp_J
            End Get
        End Property

        Private _MotivoDesoneracaoICMS_infp_J As JoinCondition = Nothing
        Public ReadOnly Property MotivoDesoneracaoICMS_infp() As JoinCondition
            Get
                If _MotivoDesoneracaoICMS_infp_J Is Nothing Then
                    _MotivoDesoneracaoICMS_infp_J = TearOff.MotivoDesoneracaoICMS_infp
                End If
                Return _MotivoDesoneracaoICMS_infp_J
            End Get
        End Property

        Private _STPis_infp_J As JoinCondition = Nothing
        ''' <summary>
        ''' STPis_infp is the partner of NumSTPis_infp above. Its condition comes from its own
        ''' TearOff member and is not shared with that one.
        ''' </summary>
        Public ReadOnly Property STPis_infp() As JoinCondition
            Get
                If _STPis_infp_J Is Nothing Then
                    _STPis_infp_J = TearOff.STPis_infp
                End If
                Return _STPis_infp_J
            End Get
        End Property

        Private _STCofins_infp_J As JoinCondition = Nothing
        Public ReadOnly Property STCofins_infp() As JoinCondition
            Get
                If _STCofins_infp_J Is Nothing Then
                    _STCofins_infp_J = TearOff.STCofins_infp
                End If
                Return _STCofins_infp_J
            End Get
        End Property

        Private _NumSTIcms_infp_J As JoinCondition = Nothing
        ''' <summary>
        ''' NumSTIcms_infp is the partner of St_infp above, with its own cache, and
        ''' ClearJoinConditions resets the two fields independently.
        ''' </summary>
        Public ReadOnly Property NumSTIcms_infp() As JoinCondition
            Get
                If _NumSTIcms_infp_J Is Nothing Then
                    _NumSTIcms_infp_J = TearOff.NumSTIcms_infp
                End If
                Return _NumSTIcms_infp_J
            End Get
        End Property

        Private _ValTotBaseICMS_infp_J As JoinCondition = Nothing
        ''' <summary>
        ''' The four ValTot ICMS properties are ordinary cached conditions like the rest. Nothing
        ''' here combines them with the per-charge groups.
        ''' </summary>
        Public ReadOnly Property ValTotBaseICMS_infp() As JoinCondition
            Get
                If _ValTotBaseICMS_infp_J Is Nothing Then
                    _ValTotBaseICMS_infp_J = TearOff.ValTotBaseICMS_infp
                End If
                Return _ValTotBaseICMS_infp_J
            End Get
        End Property

        Private _ValTotICMS_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValTotICMS_infp() As JoinCondition
            Get
                If _ValTotICMS_infp_J Is Nothing Then
                    _ValTotICMS_infp_J = TearOff.ValTotICMS_infp
                End If
                Return _ValTotICMS_infp_J
            End Get
        End Property

        Private _ValTotOutras_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValTotOutras_infp() As JoinCondition
            Get
                If _ValTotOutras_infp_J Is Nothing Then
                    _ValTotOutras_infp_J = TearOff.ValTotOutras_infp
                End If
                Return _ValTotOutras_infp_J
            End Get
        End Property

        Private _ValTotIsenta_infp_J As JoinCondition = Nothing
        Public ReadOnly Property ValTotIsenta_infp() As JoinCondition
            Get
                If _ValTotIsenta_infp_J Is Nothing Then
                    _ValTotIsenta_infp_J = TearOff.ValTotIsenta_infp
                End If
                Return _ValTotIsenta_infp_J
            End Get
        End Property

        Private _CodNatOper_infp_J As JoinCondition = Nothing
        Public ReadOnly Property CodNatOper_infp() As JoinCondition
            Get
                If _CodNatOper_infp_J Is Nothing Then
                    _CodNatOper_infp_J = TearOff.CodNatOper_infp
                End If
                Return _CodNatOper_infp_J
            End Get
        End Property

        Private _NumSTIpi_infp_J As JoinCondition = Nothing
        ''' <summary>
        ''' NumSTIpi_infp pairs with StIPI_infp above, and each is fetched and cached on its own.
        ''' </summary>
        Public ReadOnly Property NumSTIpi_infp() As JoinCondition
            Get
                If _NumSTIpi_infp_J Is Nothing Then
                    _NumSTIpi_infp_J = TearOff.NumSTIpi_infp
                End If
                Return _NumSTIpi_infp_J
            End Get
        End Property

        Private _NumApi_infp_J As JoinCondition = Nothing
        Public ReadOnly Property NumApi_infp() As JoinCondition
            Get
                If _NumApi_infp_J Is Nothing Then
                    _NumApi_infp_J = TearOff.NumApi_infp
                End If
                Return _NumApi_infp_J
            End Get
        End Property

        Private _CEST_infp_J As JoinCondition = Nothing
        Public ReadOnly Property CEST_infp() As JoinCondition
            Get
                If _CEST_infp_J Is Nothing Then
                    _CEST_infp_J = TearOff.CEST_infp
                End If
                Return _CEST_infp_J
            End Get
        End Property

        Private _NumCSOSN_infp_J As JoinCondition = Nothing
        ''' <summary>
        ''' NumCSOSN_infp and CSOSN_infp form the last Num/plain pair, with the same caching pattern
        ''' as the other pairs.
        ''' </summary>
        Public ReadOnly Property NumCSOSN_infp() As JoinCondition
            Get
                If _NumCSOSN_infp_J Is Nothing Then
                    _NumCSOSN_infp_J = TearOff.NumCSOSN_infp
                End If
                Return _NumCSOSN_infp_J
            End Get
        End Property

        Private _CSOSN_infp_J As JoinCondition = Nothing
        Public ReadOnly Property CSOSN_infp() As JoinCondition
            Get
                If _CSOSN_infp_J Is Nothing Then
                    ' As with every property, this field keeps whatever TearOff returns until
                    ' ClearJoinConditions sets _CSOSN_infp_J back to Nothing.
                    _CSOSN_infp_J = TearOff.CSOSN_infp
                End If
                Return _CSOSN_infp_J
            End Get
        End Property

#End Region

    End Class

#End Region

End Class
