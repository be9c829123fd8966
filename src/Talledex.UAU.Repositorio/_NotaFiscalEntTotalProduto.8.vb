' Hands out one JoinCondition per column of the NotaFiscalEntTotalProduto table through two layers
' that work together. Each JoinClause property stores its condition in its own backing field, so
' only the first read reaches TearOff and later reads return the stored instance.
' TearOffJoinParameter wraps one JoinParameter. For a named column it either returns the condition
' that parameter already holds in JoinConditions, or builds an equality condition bound to the
' matching member of _NotaFiscalEntTotalProduto.Parameters and registers it with AddJoinCondition.
' A first read can therefore change the wrapped JoinParameter, so reads are not free of side
' effects.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _NotaFiscalEntTotalProduto
    Inherits SqlClientEntity

#Region "   JoinClause      "


    Partial Public Class JoinClause

        ''' <summary>
        ''' Lazy accessor. The first read finds _ValTotProd_nfetp_J empty, asks TearOff for its
        ''' ValTotProd_nfetp condition and stores it, and later reads return that stored object
        ''' without calling TearOff. Example: read twice in a row, the TearOff getter runs once and
        ''' both reads return the same reference, so settings made on the first result are still
        ''' present on the second.
        ''' </summary>
        Public ReadOnly Property ValTotProd_nfetp() As JoinCondition
            Get
                ' Nothing is the only sign that the field is unfilled. While the field holds a
                ' value, no condition is fetched again, even if TearOff would now return a
                ' different object.
                If _ValTotProd_nfetp_J Is Nothing Then
                    ' Whatever TearOff returns is stored as is. If the result is Nothing, the
                    ' field stays empty and the next read calls TearOff again.
                    _ValTotProd_nfetp_J = TearOff.ValTotProd_nfetp
                End If
                Return _ValTotProd_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' Same caching rule as ValTotProd_nfetp: one fetch through TearOff, then the cached
        ''' instance until ClearJoinConditions sets the field back to Nothing.
        ''' </summary>
        Public ReadOnly Property ValBaseIcms_nfetp() As JoinCondition
            Get
                If _ValBaseIcms_nfetp_J Is Nothing Then
                    _ValBaseIcms_nfetp_J = TearOff.ValBaseIcms_nfetp
                End If
                Return _ValBaseIcms_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' Follows the same fetch-once rule for ValIcms_nfetp. The check-then-assign order matters,
        ''' because an unconditional assignment would call TearOff, and possibly register a
        ''' condition, on every read.
        ''' </summary>
        Public ReadOnly Property ValIcms_nfetp() As JoinCondition
            Get
                If _ValIcms_nfetp_J Is Nothing Then
                    _ValIcms_nfetp_J = TearOff.ValIcms_nfetp
                End If
                Return _ValIcms_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' Has its own backing field, separate from those of ValIcmsSub_nfetp and
        ''' SomaTotNFIcmsSub_nfetp. Filling or emptying one of them leaves the others as they are.
        ''' </summary>
        Public ReadOnly Property ValBaseIcmsSub_nfetp() As JoinCondition
            Get
                If _ValBaseIcmsSub_nfetp_J Is Nothing Then
                    _ValBaseIcmsSub_nfetp_J = TearOff.ValBaseIcmsSub_nfetp
                End If
                Return _ValBaseIcmsSub_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' Cached in _ValIcmsSub_nfetp_J after the first successful fetch from
        ''' TearOff.ValIcmsSub_nfetp.
        ''' </summary>
        Public ReadOnly Property ValIcmsSub_nfetp() As JoinCondition
            Get
                If _ValIcmsSub_nfetp_J Is Nothing Then
                    _ValIcmsSub_nfetp_J = TearOff.ValIcmsSub_nfetp
                End If
                Return _ValIcmsSub_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' ValFrete_nfetp, IncideIcmsFrete_nfetp, SomaTotNfFrete_nfetp and IncideIPIFrete_nfetp are
        ''' separate columns with separate caches. A join that needs several of them must read each
        ''' property.
        ''' </summary>
        Public ReadOnly Property ValFrete_nfetp() As JoinCondition
            Get
                If _ValFrete_nfetp_J Is Nothing Then
                    _ValFrete_nfetp_J = TearOff.ValFrete_nfetp
                End If
                Return _ValFrete_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' Same lazy rule, with the condition held in _ValSeguro_nfetp_J. The seguro-related
        ''' columns below each keep their own cache.
        ''' </summary>
        Public ReadOnly Property ValSeguro_nfetp() As JoinCondition
            Get
                If _ValSeguro_nfetp_J Is Nothing Then
                    _ValSeguro_nfetp_J = TearOff.ValSeguro_nfetp
                End If
                Return _ValSeguro_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' Fetches TearOff.ValIpi_nfetp once. It is independent of ValBaseIPI_nfetp, which has its
        ''' own field and TearOff member.
        ''' </summary>
        Public ReadOnly Property ValIpi_nfetp() As JoinCondition
            Get
                If _ValIpi_nfetp_J Is Nothing Then
                    _ValIpi_nfetp_J = TearOff.ValIpi_nfetp
                End If
                Return _ValIpi_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' The capital NF here differs from the Nf in SomaTotNfFrete_nfetp and its siblings. Keep
        ''' the string literal in TearOffJoinParameter spelled the same way as this member when
        ''' renaming either.
        ''' </summary>
        Public ReadOnly Property SomaTotNFIcmsSub_nfetp() As JoinCondition
            Get
                If _SomaTotNFIcmsSub_nfetp_J Is Nothing Then
                    _SomaTotNFIcmsSub_nfetp_J = TearOff.SomaTotNFIcmsSub_nfetp
                End If
                Return _SomaTotNFIcmsSub_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' Lazy accessor for IncideIcmsFrete_nfetp. Its condition is fetched and cached
        ''' independently of ValFrete_nfetp.
        ''' </summary>
        Public ReadOnly Property IncideIcmsFrete_nfetp() As JoinCondition
            Get
                If _IncideIcmsFrete_nfetp_J Is Nothing Then
                    _IncideIcmsFrete_nfetp_J = TearOff.IncideIcmsFrete_nfetp
                End If
                Return _IncideIcmsFrete_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' Fetches SomaTotNfFrete_nfetp from TearOff once and then serves it from
        ''' _SomaTotNfFrete_nfetp_J.
        ''' </summary>
        Public ReadOnly Property SomaTotNfFrete_nfetp() As JoinCondition
            Get
                If _SomaTotNfFrete_nfetp_J Is Nothing Then
                    _SomaTotNfFrete_nfetp_J = TearOff.SomaTotNfFrete_nfetp
                End If
                Return _SomaTotNfFrete_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' Same fetch-once rule for IncideIcmsSeguro_nfetp, with its own backing field.
        ''' </summary>
        Public ReadOnly Property IncideIcmsSeguro_nfetp() As JoinCondition
            Get
                If _IncideIcmsSeguro_nfetp_J Is Nothing Then
                    _IncideIcmsSeguro_nfetp_J = TearOff.IncideIcmsSeguro_nfetp
                End If
                Return _IncideIcmsSeguro_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' Caches TearOff.SomaTotNfSeguro_nfetp. A Nothing result is not cached, so it is retried
        ''' on the next read.
        ''' </summary>
        Public ReadOnly Property SomaTotNfSeguro_nfetp() As JoinCondition
            Get
                If _SomaTotNfSeguro_nfetp_J Is Nothing Then
                    _SomaTotNfSeguro_nfetp_J = TearOff.SomaTotNfSeguro_nfetp
                End If
                Return _SomaTotNfSeguro_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' Lazy accessor for IncideIcmsDespAcess_nfetp. It is paired by name with
        ''' SomaTotNfDespAcess_nfetp below, but the two share no state.
        ''' </summary>
        Public ReadOnly Property IncideIcmsDespAcess_nfetp() As JoinCondition
            Get
                If _IncideIcmsDespAcess_nfetp_J Is Nothing Then
                    _IncideIcmsDespAcess_nfetp_J = TearOff.IncideIcmsDespAcess_nfetp
                End If
                Return _IncideIcmsDespAcess_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' Fetched once from TearOff and then returned from _SomaTotNfDespAcess_nfetp_J.
        ''' </summary>
        Public ReadOnly Property SomaTotNfDespAcess_nfetp() As JoinCondition
            Get
                If _SomaTotNfDespAcess_nfetp_J Is Nothing Then
                    _SomaTotNfDespAcess_nfetp_J = TearOff.SomaTotNfDespAcess_nfetp
                End If
                Return _SomaTotNfDespAcess_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' Same pattern for ValDesconto_nfetp. Reading it does not touch IncideIPIDesconto_nfetp's
        ''' field.
        ''' </summary>
        Public ReadOnly Property ValDesconto_nfetp() As JoinCondition
            Get
                If _ValDesconto_nfetp_J Is Nothing Then
                    _ValDesconto_nfetp_J = TearOff.ValDesconto_nfetp
                End If
                Return _ValDesconto_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' Caches TearOff.ValDespAcess_nfetp on first successful read.
        ''' </summary>
        Public ReadOnly Property ValDespAcess_nfetp() As JoinCondition
            Get
                If _ValDespAcess_nfetp_J Is Nothing Then
                    _ValDespAcess_nfetp_J = TearOff.ValDespAcess_nfetp
                End If
                Return _ValDespAcess_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' ValBaseIPI_nfetp keeps its own cached condition, distinct from ValIpi_nfetp's.
        ''' </summary>
        Public ReadOnly Property ValBaseIPI_nfetp() As JoinCondition
            Get
                If _ValBaseIPI_nfetp_J Is Nothing Then
                    _ValBaseIPI_nfetp_J = TearOff.ValBaseIPI_nfetp
                End If
                Return _ValBaseIPI_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' The PIS and COFINS credit accessors from here to ValCofinsCredito_nfetp each fetch their
        ''' condition from TearOff once, under a same-named member.
        ''' </summary>
        Public ReadOnly Property ValBasePisCredito_nfetp() As JoinCondition
            Get
                If _ValBasePisCredito_nfetp_J Is Nothing Then
                    _ValBasePisCredito_nfetp_J = TearOff.ValBasePisCredito_nfetp
                End If
                Return _ValBasePisCredito_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' Cached in _ValPisCredito_nfetp_J after the first fetch.
        ''' </summary>
        Public ReadOnly Property ValPisCredito_nfetp() As JoinCondition
            Get
                If _ValPisCredito_nfetp_J Is Nothing Then
                    _ValPisCredito_nfetp_J = TearOff.ValPisCredito_nfetp
                End If
                Return _ValPisCredito_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' Same fetch-once rule for ValBaseCofinsCredito_nfetp.
        ''' </summary>
        Public ReadOnly Property ValBaseCofinsCredito_nfetp() As JoinCondition
            Get
                If _ValBaseCofinsCredito_nfetp_J Is Nothing Then
                    _ValBaseCofinsCredito_nfetp_J = TearOff.ValBaseCofinsCredito_nfetp
                End If
                Return _ValBaseCofinsCredito_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' Caches TearOff.ValCofinsCredito_nfetp and returns the same reference on every later
        ''' read.
        ''' </summary>
        Public ReadOnly Property ValCofinsCredito_nfetp() As JoinCondition
            Get
                If _ValCofinsCredito_nfetp_J Is Nothing Then
                    _ValCofinsCredito_nfetp_J = TearOff.ValCofinsCredito_nfetp
                End If
                Return _ValCofinsCredito_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' Lazy accessor for IncideIPIFrete_nfetp, with a backing field separate from
        ''' IncideIcmsFrete_nfetp's.
        ''' </summary>
        Public ReadOnly Property IncideIPIFrete_nfetp() As JoinCondition
            Get
                If _IncideIPIFrete_nfetp_J Is Nothing Then
                    _IncideIPIFrete_nfetp_J = TearOff.IncideIPIFrete_nfetp
                End If
                Return _IncideIPIFrete_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' Same rule for IncideIPISeguro_nfetp. The read goes through TearOff's member of exactly
        ''' this name.
        ''' </summary>
        Public ReadOnly Property IncideIPISeguro_nfetp() As JoinCondition
            Get
                If _IncideIPISeguro_nfetp_J Is Nothing Then
                    _IncideIPISeguro_nfetp_J = TearOff.IncideIPISeguro_nfetp
                End If
                Return _IncideIPISeguro_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' Caches TearOff.IncideIPIDespAcess_nfetp in _IncideIPIDespAcess_nfetp_J.
        ''' </summary>
        Public ReadOnly Property IncideIPIDespAcess_nfetp() As JoinCondition
            Get
                If _IncideIPIDespAcess_nfetp_J Is Nothing Then
                    _IncideIPIDespAcess_nfetp_J = TearOff.IncideIPIDespAcess_nfetp
                End If
                Return _IncideIPIDespAcess_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' Fetches IncideIPIDesconto_nfetp once. Later reads do not consult TearOff.
        ''' </summary>
        Public ReadOnly Property IncideIPIDesconto_nfetp() As JoinCondition
            Get
                If _IncideIPIDesconto_nfetp_J Is Nothing Then
                    _IncideIPIDesconto_nfetp_J = TearOff.IncideIPIDesconto_nfetp
                End If
                Return _IncideIPIDesconto_nfetp_J
            End Get
        End Property

        ''' <summary>
        ''' Starts a run of accessors, through CodImpostoIBSMun_nfetp, that use the same lazy
        ''' pattern. Each reads a same-named member of TearOff, so that member must exist under
        ''' exactly this name for the file to compile.
        ''' </summary>
        Public ReadOnly Property ValBaseCBSIBS_nfetp() As JoinCondition
            Get
                If _ValBaseCBSIBS_nfetp_J Is Nothing Then
                    _ValBaseCBSIBS_nfetp_J = TearOff.ValBaseCBSIBS_nfetp
                End If
                Return _ValBaseCBSIBS_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' Caches TearOff.ValCBS_nfetp on the first read that returns something other than Nothing.
        ''' </summary>
        Public ReadOnly Property ValCBS_nfetp() As JoinCondition
            Get
                If _ValCBS_nfetp_J Is Nothing Then
                    _ValCBS_nfetp_J = TearOff.ValCBS_nfetp
                End If
                Return _ValCBS_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' Same rule for ValIBSUF_nfetp, with its own field.
        ''' </summary>
        Public ReadOnly Property ValIBSUF_nfetp() As JoinCondition
            Get
                If _ValIBSUF_nfetp_J Is Nothing Then
                    _ValIBSUF_nfetp_J = TearOff.ValIBSUF_nfetp
                End If
                Return _ValIBSUF_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' Lazy accessor for ValIBSMunicipio_nfetp. Note that the NumCimp and CodImposto members
        ''' for this column end in Mun rather than Municipio.
        ''' </summary>
        Public ReadOnly Property ValIBSMunicipio_nfetp() As JoinCondition
            Get
                If _ValIBSMunicipio_nfetp_J Is Nothing Then
                    _ValIBSMunicipio_nfetp_J = TearOff.ValIBSMunicipio_nfetp
                End If
                Return _ValIBSMunicipio_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' NumCimpCBS_nfetp, NumCimpIBSUF_nfetp and NumCimpIBSMun_nfetp each cache their own
        ''' condition. Reading one leaves the other two unfilled.
        ''' </summary>
        Public ReadOnly Property NumCimpCBS_nfetp() As JoinCondition
            Get
                If _NumCimpCBS_nfetp_J Is Nothing Then
                    _NumCimpCBS_nfetp_J = TearOff.NumCimpCBS_nfetp
                End If
                Return _NumCimpCBS_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' Fetched from TearOff once and then returned from _NumCimpIBSUF_nfetp_J.
        ''' </summary>
        Public ReadOnly Property NumCimpIBSUF_nfetp() As JoinCondition
            Get
                If _NumCimpIBSUF_nfetp_J Is Nothing Then
                    _NumCimpIBSUF_nfetp_J = TearOff.NumCimpIBSUF_nfetp
                End If
                Return _NumCimpIBSUF_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' Same fetch-once rule for NumCimpIBSMun_nfetp.
        ''' </summary>
        Public ReadOnly Property NumCimpIBSMun_nfetp() As JoinCondition
            Get
                If _NumCimpIBSMun_nfetp_J Is Nothing Then
                    _NumCimpIBSMun_nfetp_J = TearOff.NumCimpIBSMun_nfetp
                End If
                Return _NumCimpIBSMun_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' CodImpostoCBS_nfetp starts the last three lazy accessors. Each fetches from TearOff and
        ''' caches under its own field.
        ''' </summary>
        Public ReadOnly Property CodImpostoCBS_nfetp() As JoinCondition
            Get
                If _CodImpostoCBS_nfetp_J Is Nothing Then
                    _CodImpostoCBS_nfetp_J = TearOff.CodImpostoCBS_nfetp
                End If
                Return _CodImpostoCBS_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' Caches TearOff.CodImpostoIBSUF_nfetp after the first read.
        ''' </summary>
        Public ReadOnly Property CodImpostoIBSUF_nfetp() As JoinCondition
            Get
                If _CodImpostoIBSUF_nfetp_J Is Nothing Then
                    _CodImpostoIBSUF_nfetp_J = TearOff.CodImpostoIBSUF_nfetp
                End If
                Return _CodImpostoIBSUF_nfetp_J
            End Get
        End Property


        ''' <summary>
        ''' Last accessor in JoinClause. Like the others, it returns the cached reference once the
        ''' field is filled.
        ''' </summary>
        Public ReadOnly Property CodImpostoIBSMun_nfetp() As JoinCondition
            Get
                If _CodImpostoIBSMun_nfetp_J Is Nothing Then
                    _CodImpostoIBSMun_nfetp_J = TearOff.CodImpostoIBSMun_nfetp
                End If
                Return _CodImpostoIBSMun_nfetp_J
            End Get
        End Property

        <ComVisible(False)>
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' The JoinParameter that every property reads from and adds to. It is set only by the
            ''' constructor, so all conditions created through one TearOffJoinParameter end up in
            ''' the same parameter.
            ''' </summary>
            Private _clause As JoinParameter

            ''' <summary>
            ''' The argument is not checked for Nothing. Construction succeeds either way, but with
            ''' Nothing the first property read raises a NullReferenceException when it touches
            ''' JoinConditions.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Get-or-create. If the wrapped parameter already holds a condition under the key
            ''' Empresa_nfetp, that condition is returned unchanged; otherwise a new one is built,
            ''' added and returned. Example: on an empty JoinConditions, the first read adds one
            ''' entry. Provided AddJoinCondition stores it under Empresa_nfetp, a second read takes
            ''' the ContainsKey branch and adds nothing.
            ''' </summary>
            Public ReadOnly Property Empresa_nfetp() As JoinCondition
                Get
                    Dim e As JoinCondition
                    ' Checking ContainsKey first keeps an existing condition, with whatever
                    ' settings were already made on it, from being replaced by a fresh default
                    ' one.
                    If Me._clause.JoinConditions.ContainsKey("Empresa_nfetp") Then
                        e = Me._clause.JoinConditions("Empresa_nfetp")
                    Else
                        ' The arguments are the column name (the same literal as the lookup key
                        ' above), the column's entry in _NotaFiscalEntTotalProduto.Parameters, an
                        ' empty string, WhereParameter.Operand.Equal as the starting comparison,
                        ' False, Nothing, and the table name. Only these literals tie the
                        ' condition to its column, so they must change together.
                        e = New JoinCondition("Empresa_nfetp", _NotaFiscalEntTotalProduto.Parameters.Empresa_nfetp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalProduto")
                        ' Registration happens only in this branch. A read therefore adds at most
                        ' one condition, and adds none when the key is already present.
                        Me._clause.AddJoinCondition(e)
                    End If
                    ' Both branches assign e before this point, so the getter returns either the
                    ' stored or the newly registered condition.
                    Return e
                End Get
            End Property


            ''' <summary>
            ''' Same get-or-create rule, keyed on NumNfe_nfetp. Empresa_nfetp and NumNfe_nfetp use
            ''' different keys, so reading both on an empty parameter adds two entries.
            ''' </summary>
            Public ReadOnly Property NumNfe_nfetp() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumNfe_nfetp") Then
                        e = Me._clause.JoinConditions("NumNfe_nfetp")
                    Else
                        e = New JoinCondition("NumNfe_nfetp", _NotaFiscalEntTotalProduto.Parameters.NumNfe_nfetp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalProduto")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property


            ''' <summary>
            ''' Looks up, or creates with Operand.Equal, the ValTotProd_nfetp entry. The lookup key,
            ''' the constructor name and the Parameters member all carry this same name.
            ''' </summary>
            Public ReadOnly Property ValTotProd_nfetp() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValTotProd_nfetp") Then
                        e = Me._clause.JoinConditions("ValTotProd_nfetp")
                    Else
                        e = New JoinCondition("ValTotProd_nfetp", _NotaFiscalEntTotalProduto.Parameters.ValTotProd_nfetp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalProduto")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property


            ''' <summary>
            ''' Get-or-create for ValBaseIcms_nfetp. A newly created condition is bound to
            ''' Parameters.ValBaseIcms_nfetp.
            ''' </summary>
            Public ReadOnly Property ValBaseIcms_nfetp() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValBaseIcms_nfetp") Then
                        e = Me._clause.JoinConditions("ValBaseIcms_nfetp")
                    Else
                        e = New JoinCondition("ValBaseIcms_nfetp", _NotaFiscalEntTotalProduto.Parameters.ValBaseIcms_nfetp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalProduto")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property


            ''' <summary>
            ''' Same pattern keyed on ValIcms_nfetp. An existing entry is returned even if its
            ''' operand has been changed from Equal.
            ''' </summary>
            Public ReadOnly Property ValIcms_nfetp() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValIcms_nfetp") Then
                        e = Me._clause.JoinConditions("ValIcms_nfetp")
                    Else
                        e = New JoinCondition("ValIcms_nfetp", _NotaFiscalEntTotalProduto.Parameters.ValIcms_nfetp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalProduto")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property


            ''' <summary>
            ''' Returns or registers the ValBaseIcmsSub_nfetp condition in the wrapped parameter.
            ''' </summary>
            Public ReadOnly Property ValBaseIcmsSub_nfetp() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValBaseIcmsSub_nfetp") Then
                        e = Me._clause.JoinConditions("ValBaseIcmsSub_nfetp")
                    Else
                        e = New JoinCondition("ValBaseIcmsSub_nfetp", _NotaFiscalEntTotalProduto.Parameters.ValBaseIcmsSub_nfetp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalProduto")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property


            ''' <summary>
            ''' Get-or-create keyed on ValIcmsSub_nfetp.
            ''' </summary>
            Public ReadOnly Property ValIcmsSub_nfetp() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValIcmsSub_nfetp") Then
                        e = Me._clause.JoinConditions("ValIcmsSub_nfetp")
                    Else
                        e = New JoinCondition("ValIcmsSub_nfetp", _NotaFiscalEntTotalProduto.Parameters.ValIcmsSub_nfetp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalProduto")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property


            ''' <summary>
            ''' Registers a ValFrete_nfetp equality condition only when the wrapped parameter lacks
            ''' one.
            ''' </summary>
            Public ReadOnly Property ValFrete_nfetp() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValFrete_nfetp") Then
                        e = Me._clause.JoinConditions("ValFrete_nfetp")
                    Else
                        e = New JoinCondition("ValFrete_nfetp", _NotaFiscalEntTotalProduto.Parameters.ValFrete_nfetp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalProduto")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property


            ''' <summary>
            ''' Same rule for ValSeguro_nfetp. The string key and the Parameters member must stay
            ''' aligned.
            ''' </summary>
            Public ReadOnly Property ValSeguro_nfetp() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValSeguro_nfetp") Then
                        e = Me._clause.JoinConditions("ValSeguro_nfetp")
                    Else
                        e = New JoinCondition("ValSeguro_nfetp", _NotaFiscalEntTotalProduto.Parameters.ValSeguro_nfetp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalProduto")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property


            ''' <summary>
            ''' Get-or-create keyed on ValIpi_nfetp.
            ''' </summary>
            Public ReadOnly Property ValIpi_nfetp() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValIpi_nfetp") Then
                        e = Me._clause.JoinConditions("ValIpi_nfetp")
                    Else
                        e = New JoinCondition("ValIpi_nfetp", _NotaFiscalEntTotalProduto.Parameters.ValIpi_nfetp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalProduto")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property


            ''' <summary>
            ''' The key keeps the capital NF spelling used by the JoinClause member of the same
            ''' name.
            ''' </summary>
            Public ReadOnly Property SomaTotNFIcmsSub_nfetp() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("SomaTotNFIcmsSub_nfetp") Then
                        e = Me._clause.JoinConditions("SomaTotNFIcmsSub_nfetp")
                    Else
                        e = New JoinCondition("SomaTotNFIcmsSub_nfetp", _NotaFiscalEntTotalProduto.Parameters.SomaTotNFIcmsSub_nfetp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalProduto")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property


            ''' <summary>
            ''' Returns the stored IncideIcmsFrete_nfetp condition, or creates and adds one.
            ''' </summary>
            Public ReadOnly Property IncideIcmsFrete_nfetp() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("IncideIcmsFrete_nfetp") Then
                        e = Me._clause.JoinConditions("IncideIcmsFrete_nfetp")
                    Else
                        e = New JoinCondition("IncideIcmsFrete_nfetp", _NotaFiscalEntTotalProduto.Parameters.IncideIcmsFrete_nfetp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalProduto")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property


            ''' <summary>
            ''' Get-or-create keyed on SomaTotNfFrete_nfetp, with the lower-case f after Nf.
            ''' </summary>
            Public ReadOnly Property SomaTotNfFrete_nfetp() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("SomaTotNfFrete_nfetp") Then
                        e = Me._clause.JoinConditions("SomaTotNfFrete_nfetp")
                    Else
                        e = New JoinCondition("SomaTotNfFrete_nfetp", _NotaFiscalEntTotalProduto.Parameters.SomaTotNfFrete_nfetp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalProduto")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property


            ''' <summary>
            ''' Same pattern for IncideIcmsSeguro_nfetp.
            ''' </summary>
            Public ReadOnly Property IncideIcmsSeguro_nfetp() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("IncideIcmsSeguro_nfetp") Then
                        e = Me._clause.JoinConditions("IncideIcmsSeguro_nfetp")
                    Else
                        e = New JoinCondition("IncideIcmsSeguro_nfetp", _NotaFiscalEntTotalProduto.Parameters.IncideIcmsSeguro_nfetp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalProduto")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property


            ''' <summary>
            ''' Registers a SomaTotNfSeguro_nfetp condition on first use in this parameter.
            ''' </summary>
            Public ReadOnly Property SomaTotNfSeguro_nfetp() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("SomaTotNfSeguro_nfetp") Then
                        e = Me._clause.JoinConditions("SomaTotNfSeguro_nfetp")
                    Else
                        e = New JoinCondition("SomaTotNfSeguro_nfetp", _NotaFiscalEntTotalProduto.Parameters.SomaTotNfSeguro_nfetp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalProduto")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property


            ''' <summary>
            ''' Get-or-create keyed on IncideIcmsDespAcess_nfetp.
            ''' </summary>
            Public ReadOnly Property IncideIcmsDespAcess_nfetp() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("IncideIcmsDespAcess_nfetp") Then
                        e = Me._clause.JoinConditions("IncideIcmsDespAcess_nfetp")
                    Else
                        e = New JoinCondition("IncideIcmsDespAcess_nfetp", _NotaFiscalEntTotalProduto.Parameters.IncideIcmsDespAcess_nfetp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalProduto")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property


            ''' <summary>
            ''' Same rule for SomaTotNfDespAcess_nfetp. A repeated read returns the registered
            ''' instance.
            ''' </summary>
            Public ReadOnly Property SomaTotNfDespAcess_nfetp() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("SomaTotNfDespAcess_nfetp") Then
                        e = Me._clause.JoinConditions("SomaTotNfDespAcess_nfetp")
                    Else
                        e = New JoinCondition("SomaTotNfDespAcess_nfetp", _NotaFiscalEntTotalProduto.Parameters.SomaTotNfDespAcess_nfetp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalProduto")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property


            ''' <summary>
            ''' Get-or-create keyed on ValDesconto_nfetp.
            ''' </summary>
            Public ReadOnly Property ValDesconto_nfetp() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValDesconto_nfetp") Then
                        e = Me._clause.JoinConditions("ValDesconto_nfetp")
                    Else
                        e = New JoinCondition("ValDesconto_nfetp", _NotaFiscalEntTotalProduto.Parameters.ValDesconto_nfetp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalProduto")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property


            ''' <summary>
            ''' Returns or registers the ValDespAcess_nfetp equality condition.
            ''' </summary>
            Public ReadOnly Property ValDespAcess_nfetp() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValDespAcess_nfetp") Then
                        e = Me._clause.JoinConditions("ValDespAcess_nfetp")
                    Else
                        e = New JoinCondition("ValDespAcess_nfetp", _NotaFiscalEntTotalProduto.Parameters.ValDespAcess_nfetp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalProduto")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property


            ''' <summary>
            ''' Keyed on ValBaseIPI_nfetp, with upper-case IPI, which differs from the ValIpi_nfetp
            ''' key above.
            ''' </summary>
            Public ReadOnly Property ValBaseIPI_nfetp() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValBaseIPI_nfetp") Then
                        e = Me._clause.JoinConditions("ValBaseIPI_nfetp")
                    Else
                        e = New JoinCondition("ValBaseIPI_nfetp", _NotaFiscalEntTotalProduto.Parameters.ValBaseIPI_nfetp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalProduto")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property


            ''' <summary>
            ''' Get-or-create for ValBasePisCredito_nfetp.
            ''' </summary>
            Public ReadOnly Property ValBasePisCredito_nfetp() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValBasePisCredito_nfetp") Then
                        e = Me._clause.JoinConditions("ValBasePisCredito_nfetp")
                    Else
                        e = New JoinCondition("ValBasePisCredito_nfetp", _NotaFiscalEntTotalProduto.Parameters.ValBasePisCredito_nfetp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalProduto")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property


            ''' <summary>
            ''' Same pattern keyed on ValPisCredito_nfetp.
            ''' </summary>
            Public ReadOnly Property ValPisCredito_nfetp() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValPisCredito_nfetp") Then
                        e = Me._clause.JoinConditions("ValPisCredito_nfetp")
                    Else
                        e = New JoinCondition("ValPisCredito_nfetp", _NotaFiscalEntTotalProduto.Parameters.ValPisCredito_nfetp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalProduto")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property


            ''' <summary>
            ''' Registers a ValBaseCofinsCredito_nfetp condition only when none is stored under that
            ''' key.
            ''' </summary>
            Public ReadOnly Property ValBaseCofinsCredito_nfetp() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValBaseCofinsCredito_nfetp") Then
                        e = Me._clause.JoinConditions("ValBaseCofinsCredito_nfetp")
                    Else
                        e = New JoinCondition("ValBaseCofinsCredito_nfetp", _NotaFiscalEntTotalProduto.Parameters.ValBaseCofinsCredito_nfetp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalProduto")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property


            ''' <summary>
            ''' Get-or-create keyed on ValCofinsCredito_nfetp.
            ''' </summary>
            Public ReadOnly Property ValCofinsCredito_nfetp() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValCofinsCredito_nfetp") Then
                        e = Me._clause.JoinConditions("ValCofinsCredito_nfetp")
                    Else
                        e = New JoinCondition("ValCofinsCredito_nfetp", _NotaFiscalEntTotalProduto.Parameters.ValCofinsCredito_nfetp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalProduto")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property


            ''' <summary>
            ''' Last get-or-create in this class, keyed on IncideIPIFrete_nfetp. Like the rest, its
            ''' first read adds the condition to the wrapped parameter.
            ''' </summary>
            Public ReadOnly Property IncideIPIFrete_nfetp() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("IncideIPIFrete_nfetp") Then
                        e = Me._clause.JoinConditions("IncideIPIFrete_nfetp")
                    Else
                        e = New JoinCondition("IncideIPIFrete_nfetp", _NotaFiscalEntTotalProduto.Parameters.IncideIPIFrete_nfetp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalProduto")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

        End Class

    End Class

#End Region

End Class
