' Provides the join side of a query builder for the _NotaFiscalTotalServico entity. A JoinClause
' wraps one JoinParameter and exposes one JoinCondition property per column of the joined table.
' Each column property gets its condition on first read from a TearOffJoinParameter, which is
' itself built from the same JoinParameter on first use, and then keeps it in a per-column field.
' AddJoinCondition builds or reuses conditions keyed by a column or alias-qualified column string
' in the JoinParameter's JoinConditions collection. ClearJoinConditions empties that collection
' together with the cached fields, and result-column calls pass straight through to the
' JoinParameter.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _NotaFiscalTotalServico
    Inherits SqlClientEntity

    #Region "JoinClause"

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class JoinClause
        ''' <summary>
        ''' These per-column caches start as Nothing. Each is filled the first time its property is
        ''' read, and keeps that JoinCondition until ClearJoinConditions sets it back to Nothing.
        ''' </summary>
        Private _Empresa_nfts_J As JoinCondition = Nothing
        Private _NumNf_nfts_J As JoinCondition = Nothing
        Private _ValTotServ_nfts_J As JoinCondition = Nothing
        Private _ISSNota_nfts_J As JoinCondition = Nothing
        Private _PorcBaseCalculoISS_nfts_J As JoinCondition = Nothing
        Private _ValBaseCalculoISS_nfts_J As JoinCondition = Nothing
        Private _PorcISS_nfts_J As JoinCondition = Nothing
        Private _OrigemBaseCalcISS_nfts_J As JoinCondition = Nothing
        Private _ValISS_nfts_J As JoinCondition = Nothing
        Private _DeduzirNfISS_nfts_J As JoinCondition = Nothing
        Private _PorcBaseCalculoIRRF_nfts_J As JoinCondition = Nothing
        Private _ValBaseCalculoIRRF_nfts_J As JoinCondition = Nothing
        Private _PorcIRRF_nfts_J As JoinCondition = Nothing
        Private _OrigemBaseCalcIRRF_nfts_J As JoinCondition = Nothing
        Private _ValIRRF_nfts_J As JoinCondition = Nothing
        Private _DeduzirNfIRRF_nfts_J As JoinCondition = Nothing
        Private _PorcBaseCalculoPIS_nfts_J As JoinCondition = Nothing
        Private _ValBaseCalculoPIS_nfts_J As JoinCondition = Nothing
        Private _PorcPIS_nfts_J As JoinCondition = Nothing
        Private _OrigemBaseCalcPIS_nfts_J As JoinCondition = Nothing
        Private _ValPIS_nfts_J As JoinCondition = Nothing
        Private _DeduzirNfPIS_nfts_J As JoinCondition = Nothing
        Private _PorcBaseCalculoCOFINS_nfts_J As JoinCondition = Nothing
        Private _ValBaseCalculoCOFINS_nfts_J As JoinCondition = Nothing
        Private _PorcCOFINS_nfts_J As JoinCondition = Nothing
        Private _OrigemBaseCalcCOFINS_nfts_J As JoinCondition = Nothing
        Private _ValCOFINS_nfts_J As JoinCondition = Nothing
        Private _DeduzirNfCOFINS_nfts_J As JoinCondition = Nothing
        Private _PorcBaseCalculoCSSL_nfts_J As JoinCondition = Nothing
        Private _ValBaseCalculoCSSL_nfts_J As JoinCondition = Nothing
        Private _PorcCSSL_nfts_J As JoinCondition = Nothing
        Private _OrigemBaseCalcCSSL_nfts_J As JoinCondition = Nothing
        Private _ValCSSL_nfts_J As JoinCondition = Nothing
        Private _DeduzirNfCSSL_nfts_J As JoinCondition = Nothing
        Private _PorcBaseCalculoINSS_nfts_J As JoinCondition = Nothing
        Private _ValBaseCalculoINSS_nfts_J As JoinCondition = Nothing
        Private _PorcINSS_nfts_J As JoinCondition = Nothing
        Private _OrigemBaseCalcINSS_nfts_J As JoinCondition = Nothing
        Private _ValINSS_nfts_J As JoinCondition = Nothing
        Private _DeduzirNfINSS_nfts_J As JoinCondition = Nothing
        Private _ValBenSociais_nfts_J As JoinCondition = Nothing
        Private _ValDesconto_nfts_J As JoinCondition = Nothing
        Private _IncideDescTotServ_nfts_J As JoinCondition = Nothing
        Private _CodImpostoIRRF_nfts_J As JoinCondition = Nothing
        Private _CodImpostoPIS_nfts_J As JoinCondition = Nothing
        Private _CodImpostoCOFINS_nfts_J As JoinCondition = Nothing
        Private _CodImpostoCSSL_nfts_J As JoinCondition = Nothing
        Private _CodImpostoINSS_nfts_J As JoinCondition = Nothing
        Private _CodImpostoISS_nfts_J As JoinCondition = Nothing
        Private _ValParcDeduzirIRRF_nfts_J As JoinCondition = Nothing
        Private _ValBasePisDebito_nfts_J As JoinCondition = Nothing
        Private _ValPisDebito_nfts_J As JoinCondition = Nothing
        Private _ValBaseCofinsDebito_nfts_J As JoinCondition = Nothing
        Private _ValCofinsDebito_nfts_J As JoinCondition = Nothing
        Private _PorcISSRetido_nfts_J As JoinCondition = Nothing
        Private _ValISSRetido_nfts_J As JoinCondition = Nothing
        Private _NumCimpISS_nfts_J As JoinCondition = Nothing
        Private _NumCimpIRRF_nfts_J As JoinCondition = Nothing
        Private _NumCimpPIS_nfts_J As JoinCondition = Nothing
        Private _NumCimpCOFINS_nfts_J As JoinCondition = Nothing
        Private _NumCimpCSLL_nfts_J As JoinCondition = Nothing
        Private _NumCimpINSS_nfts_J As JoinCondition = Nothing
        Private _PorcCBS_nfts_J As JoinCondition = Nothing
        Private _PorcCBSEfetiva_nfts_J As JoinCondition = Nothing
        Private _PorcIBSUF_nfts_J As JoinCondition = Nothing
        Private _PorcIBSUFEfetiva_nfts_J As JoinCondition = Nothing
        Private _PorcIBSMunicipio_nfts_J As JoinCondition = Nothing
        Private _PorcIBSMunicipioEfetiva_nfts_J As JoinCondition = Nothing
        Private _ValBaseCBSIBS_nfts_J As JoinCondition = Nothing
        Private _ValCBS_nfts_J As JoinCondition = Nothing
        Private _ValIBSUF_nfts_J As JoinCondition = Nothing
        Private _ValIBSMunicipio_nfts_J As JoinCondition = Nothing
        Private _PorcentReducaoCBS_nfts_J As JoinCondition = Nothing
        Private _PorcentReducaoIBS_nfts_J As JoinCondition = Nothing

		''' <summary>
		''' The single JoinParameter this clause acts on. The constructor sets it and TearOff is
		''' built from it. AddJoinCondition, AddResultColumn, ClearResultColumn and
		''' ClearJoinConditions all dereference it without a Nothing check.
		''' </summary>
		Private _joinparameter As JoinParameter 
		
		''' <summary>
		''' Stores the parameter as given, with no validation. Every other member reaches the
		''' JoinParameter only through _joinparameter.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

        ''' <summary>
        ''' Starts as Nothing. The TearOff getter is the only code that assigns it, so it stays
        ''' Nothing until a column property or a caller reads TearOff.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                ' Built on first read and reused afterwards, so every column property of one
                ' clause asks the same TearOffJoinParameter instance.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

		' -----------------------------------------
		' Query AddResultColumn Logic for JoinClause
		' -----------------------------------------		
        Public Sub AddResultColumn(ByVal ColumnName As String)
			' Only forwards the name. Any handling of a Nothing or repeated ColumnName happens in
			' AddResultColumnFromJoinedTable, not here.
			_joinparameter.AddResultColumnFromJoinedTable (ColumnName)
        End Sub

        Public Sub ClearResultColumn()
			' Affects result columns only. The JoinConditions collection and the cached _J fields
			' are left untouched; ClearJoinConditions is the call that resets those.
			_joinparameter.ClearResultColumnFromJoinedTable
        End Sub

		''' <summary>
		''' Empties the JoinParameter's collection and sets the _J fields of this instance back to
		''' Nothing, so the column properties register new conditions on their next read. The
		''' TearOff is not rebuilt.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The collection is emptied before the fields are reset. Once this returns,
			' AddJoinCondition finds no earlier key and creates new conditions instead of handing
			' back ones from before the clear.
			_joinparameter.JoinConditions.Clear()
			' Each _J field needs a reset line here. If a new column field is declared without
			' one, its property keeps returning the old condition after a clear while the
			' collection has been emptied.
			_Empresa_nfts_J = Nothing
			_NumNf_nfts_J = Nothing
			_ValTotServ_nfts_J = Nothing
			_ISSNota_nfts_J = Nothing
			_PorcBaseCalculoISS_nfts_J = Nothing
			_ValBaseCalculoISS_nfts_J = Nothing
			_PorcISS_nfts_J = Nothing
			_OrigemBaseCalcISS_nfts_J = Nothing
			_ValISS_nfts_J = Nothing
			_DeduzirNfISS_nfts_J = Nothing
			_PorcBaseCalculoIRRF_nfts_J = Nothing
			_ValBaseCalculoIRRF_nfts_J = Nothing
			_PorcIRRF_nfts_J = Nothing
			_OrigemBaseCalcIRRF_nfts_J = Nothing
			_ValIRRF_nfts_J = Nothing
			_DeduzirNfIRRF_nfts_J = Nothing
			_PorcBaseCalculoPIS_nfts_J = Nothing
			_ValBaseCalculoPIS_nfts_J = Nothing
			_PorcPIS_nfts_J = Nothing
			_OrigemBaseCalcPIS_nfts_J = Nothing
			_ValPIS_nfts_J = Nothing
			_DeduzirNfPIS_nfts_J = Nothing
			_PorcBaseCalculoCOFINS_nfts_J = Nothing
			_ValBaseCalculoCOFINS_nfts_J = Nothing
			_PorcCOFINS_nfts_J = Nothing
			_OrigemBaseCalcCOFINS_nfts_J = Nothing
			_ValCOFINS_nfts_J = Nothing
			_DeduzirNfCOFINS_nfts_J = Nothing
			_PorcBaseCalculoCSSL_nfts_J = Nothing
			_ValBaseCalculoCSSL_nfts_J = Nothing
			_PorcCSSL_nfts_J = Nothing
			_OrigemBaseCalcCSSL_nfts_J = Nothing
			_ValCSSL_nfts_J = Nothing
			_DeduzirNfCSSL_nfts_J = Nothing
			_PorcBaseCalculoINSS_nfts_J = Nothing
			_ValBaseCalculoINSS_nfts_J = Nothing
			_PorcINSS_nfts_J = Nothing
			_OrigemBaseCalcINSS_nfts_J = Nothing
			_ValINSS_nfts_J = Nothing
			_DeduzirNfINSS_nfts_J = Nothing
			_ValBenSociais_nfts_J = Nothing
			_ValDesconto_nfts_J = Nothing
			_IncideDescTotServ_nfts_J = Nothing
			_CodImpostoIRRF_nfts_J = Nothing
			_CodImpostoPIS_nfts_J = Nothing
			_CodImpostoCOFINS_nfts_J = Nothing
			_CodImpostoCSSL_nfts_J = Nothing
			_CodImpostoINSS_nfts_J = Nothing
			_CodImpostoISS_nfts_J = Nothing
			_ValParcDeduzirIRRF_nfts_J = Nothing
			_ValBasePisDebito_nfts_J = Nothing
			_ValPisDebito_nfts_J = Nothing
			_ValBaseCofinsDebito_nfts_J = Nothing
			_ValCofinsDebito_nfts_J = Nothing
			_PorcISSRetido_nfts_J = Nothing
			_ValISSRetido_nfts_J = Nothing
			_NumCimpISS_nfts_J = Nothing
			_NumCimpIRRF_nfts_J = Nothing
			_NumCimpPIS_nfts_J = Nothing
			_NumCimpCOFINS_nfts_J = Nothing
			_NumCimpCSLL_nfts_J = Nothing
			_NumCimpINSS_nfts_J = Nothing
			_PorcCBS_nfts_J = Nothing
			_PorcCBSEfetiva_nfts_J = Nothing
			_PorcIBSUF_nfts_J = Nothing
			_PorcIBSUFEfetiva_nfts_J = Nothing
			_PorcIBSMunicipio_nfts_J = Nothing
			_PorcIBSMunicipioEfetiva_nfts_J = Nothing
			_ValBaseCBSIBS_nfts_J = Nothing
			_ValCBS_nfts_J = Nothing
			_ValIBSUF_nfts_J = Nothing
			_ValIBSMunicipio_nfts_J = Nothing
			_PorcentReducaoCBS_nfts_J = Nothing
			_PorcentReducaoIBS_nfts_J = Nothing
		End Sub

        ' -----------------------------------------
        ' Query Links Logic for JoinClause
        ' -----------------------------------------	
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            ' strTable is used both as the lookup key and as the first argument of any new
            ' JoinCondition, so for conditions created here the key and the condition's own column
            ' text match.
            Dim jCond As JoinCondition
            Dim strTable As String

            ' ColumnParameter must not be Nothing, because its Name is read in both branches
            ' before anything else. With no source clause the key is the bare column name: a
            ' parameter named "@NumNf" gives "NumNf". Replace removes every "@" in the name, not
            ' only a leading one.
            If FromJoinClause Is Nothing Then
                strTable = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause the key is qualified by that clause's alias: alias "nf" and
                ' "@NumNf" give "[nf].[NumNf]". The same column joined from two differently
                ' aliased clauses therefore gets two separate conditions. The other clause's
                ' private _joinparameter can be read here because both objects are JoinClause
                ' instances.
                strTable = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' Looking up by key makes repeat calls return the same object. A second call that
            ' builds "[nf].[NumNf]" returns the first JoinCondition, and the Operand passed on
            ' that later call is not applied to it.
            If _joinparameter.JoinConditions.ContainsKey(strTable) Then
                jCond = _joinparameter.JoinConditions(strTable)
            Else
                ' A freshly created condition uses the given operand.
                jCond = New JoinCondition(strTable, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Registration goes through the JoinParameter's own AddJoinCondition rather than
                ' inserting into JoinConditions here. The reuse check above depends on that call
                ' storing the condition under strTable.
                _joinparameter.AddJoinCondition(jCond)
            End If

            ' The existing or the new condition is returned as the stored instance itself, so a
            ' change the caller makes to it also changes the entry held in JoinConditions.
            Return jCond

        End Function


        ''' <summary>
        ''' All column properties from here on follow the same pattern. The first read asks TearOff
        ''' for the condition and keeps it in the matching _J field. Every later read on this
        ''' JoinClause returns that same object without going back to TearOff. The cache is per
        ''' JoinClause instance, and ClearJoinConditions sets it back to Nothing.
        ''' </summary>
        Public ReadOnly Property Empresa_nfts() As JoinCondition
            Get
                ' If TearOff.Empresa_nfts returns Nothing, the field stays Nothing and the next
                ' read asks TearOff again. Caching only takes hold once a non-Nothing condition
                ' comes back.
                If _Empresa_nfts_J Is Nothing Then
                    ' Reading TearOff here builds the TearOffJoinParameter if this is the first
                    ' access on this clause. Whichever column property is read first also creates
                    ' TearOff.
                    _Empresa_nfts_J = TearOff.Empresa_nfts
                End If

                Return _Empresa_nfts_J
            End Get
        End Property

        Public ReadOnly Property NumNf_nfts() As JoinCondition
            Get
                ' Two reads of NumNf_nfts on the same clause give the same object, so a setting
                ' made through the first result is visible through the second.
                If _NumNf_nfts_J Is Nothing Then
                    _NumNf_nfts_J = TearOff.NumNf_nfts
                End If

                Return _NumNf_nfts_J
            End Get
        End Property

        Public ReadOnly Property ValTotServ_nfts() As JoinCondition
            Get
                ' The cache counts as empty whenever the field is Nothing, whether before the
                ' first read or after ClearJoinConditions. No separate flag is kept.
                If _ValTotServ_nfts_J Is Nothing Then
                    _ValTotServ_nfts_J = TearOff.ValTotServ_nfts
                End If

                Return _ValTotServ_nfts_J
            End Get
        End Property

        Public ReadOnly Property ISSNota_nfts() As JoinCondition
            Get
                If _ISSNota_nfts_J Is Nothing Then
                    _ISSNota_nfts_J = TearOff.ISSNota_nfts
                End If

                Return _ISSNota_nfts_J
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoISS_nfts() As JoinCondition
            Get
                If _PorcBaseCalculoISS_nfts_J Is Nothing Then
                    _PorcBaseCalculoISS_nfts_J = TearOff.PorcBaseCalculoISS_nfts
                End If

                Return _PorcBaseCalculoISS_nfts_J
            End Get
        End Property

        Public ReadOnly Property ValBaseCalculoISS_nfts() As JoinCondition
            Get
                ' The test-and-assign runs only while the field is Nothing. A different object
                ' from TearOff can only show through this property after ClearJoinConditions has
                ' run.
                If _ValBaseCalculoISS_nfts_J Is Nothing Then
                    _ValBaseCalculoISS_nfts_J = TearOff.ValBaseCalculoISS_nfts
                End If

                Return _ValBaseCalculoISS_nfts_J
            End Get
        End Property

        Public ReadOnly Property PorcISS_nfts() As JoinCondition
            Get
                If _PorcISS_nfts_J Is Nothing Then
                    _PorcISS_nfts_J = TearOff.PorcISS_nfts
                End If

                Return _PorcISS_nfts_J
            End Get
        End Property

        Public ReadOnly Property OrigemBaseCalcISS_nfts() As JoinCondition
            Get
                If _OrigemBaseCalcISS_nfts_J Is Nothing Then
                    _OrigemBaseCalcISS_nfts_J = TearOff.OrigemBaseCalcISS_nfts
                End If

                Return _OrigemBaseCalcISS_nfts_J
            End Get
        End Property

        Public ReadOnly Property ValISS_nfts() As JoinCondition
            Get
                ' The getter is the only code in this class that reads _ValISS_nfts_J. Code inside
                ' the class should use the property so the first-read fill happens.
                If _ValISS_nfts_J Is Nothing Then
                    _ValISS_nfts_J = TearOff.ValISS_nfts
                End If

                Return _ValISS_nfts_J
            End Get
        End Property

        Public ReadOnly Property DeduzirNfISS_nfts() As JoinCondition
            Get
                If _DeduzirNfISS_nfts_J Is Nothing Then
                    _DeduzirNfISS_nfts_J = TearOff.DeduzirNfISS_nfts
                End If

                Return _DeduzirNfISS_nfts_J
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoIRRF_nfts() As JoinCondition
            Get
                If _PorcBaseCalculoIRRF_nfts_J Is Nothing Then
                    _PorcBaseCalculoIRRF_nfts_J = TearOff.PorcBaseCalculoIRRF_nfts
                End If

                Return _PorcBaseCalculoIRRF_nfts_J
            End Get
        End Property

        Public ReadOnly Property ValBaseCalculoIRRF_nfts() As JoinCondition
            Get
                If _ValBaseCalculoIRRF_nfts_J Is Nothing Then
                    _ValBaseCalculoIRRF_nfts_J = TearOff.ValBaseCalculoIRRF_nfts
                End If

                Return _ValBaseCalculoIRRF_nfts_J
            End Get
        End Property

        Public ReadOnly Property PorcIRRF_nfts() As JoinCondition
            Get
                If _PorcIRRF_nfts_J Is Nothing Then
                    _PorcIRRF_nfts_J = TearOff.PorcIRRF_nfts
                End If

                Return _PorcIRRF_nfts_J
            End Get
        End Property

        Public ReadOnly Property OrigemBaseCalcIRRF_nfts() As JoinCondition
            Get
                If _OrigemBaseCalcIRRF_nfts_J Is Nothing Then
                    _OrigemBaseCalcIRRF_nfts_J = TearOff.OrigemBaseCalcIRRF_nfts
                End If

                Return _OrigemBaseCalcIRRF_nfts_J
            End Get
        End Property

        Public ReadOnly Property ValIRRF_nfts() As JoinCondition
            Get
                If _ValIRRF_nfts_J Is Nothing Then
                    _ValIRRF_nfts_J = TearOff.ValIRRF_nfts
                End If

                Return _ValIRRF_nfts_J
            End Get
        End Property

        Public ReadOnly Property DeduzirNfIRRF_nfts() As JoinCondition
            Get
                If _DeduzirNfIRRF_nfts_J Is Nothing Then
                    _DeduzirNfIRRF_nfts_J = TearOff.DeduzirNfIRRF_nfts
                End If

                Return _DeduzirNfIRRF_nfts_J
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoPIS_nfts() As JoinCondition
            Get
                If _PorcBaseCalculoPIS_nfts_J Is Nothing Then
                    _PorcBaseCalculoPIS_nfts_J = TearOff.PorcBaseCalculoPIS_nfts
                End If

                Return _PorcBaseCalculoPIS_nfts_J
            End Get
        End Property

        Public ReadOnly Property ValBaseCalculoPIS_nfts() As JoinCondition
            Get
                ' No operand, alias or column name is passed here. Whatever the returned condition
                ' carries is set inside TearOffJoinParameter, not by this clause.
                If _ValBaseCalculoPIS_nfts_J Is Nothing Then
                    _ValBaseCalculoPIS_nfts_J = TearOff.ValBaseCalculoPIS_nfts
                End If

                Return _ValBaseCalculoPIS_nfts_J
            End Get
        End Property

        Public ReadOnly Property PorcPIS_nfts() As JoinCondition
            Get
                If _PorcPIS_nfts_J Is Nothing Then
                    _PorcPIS_nfts_J = TearOff.PorcPIS_nfts
                End If

                Return _PorcPIS_nfts_J
            End Get
        End Property

        Public ReadOnly Property OrigemBaseCalcPIS_nfts() As JoinCondition
            Get
                If _OrigemBaseCalcPIS_nfts_J Is Nothing Then
                    _OrigemBaseCalcPIS_nfts_J = TearOff.OrigemBaseCalcPIS_nfts
                End If

                Return _OrigemBaseCalcPIS_nfts_J
            End Get
        End Property

        Public ReadOnly Property ValPIS_nfts() As JoinCondition
            Get
                ' The member on the right must exist on TearOffJoinParameter with the same name.
                ' Renaming this property alone leaves the build working, but renaming the TearOff
                ' member without updating this line does not compile.
                If _ValPIS_nfts_J Is Nothing Then
                    _ValPIS_nfts_J = TearOff.ValPIS_nfts
                End If

                Return _ValPIS_nfts_J
            End Get
        End Property

        Public ReadOnly Property DeduzirNfPIS_nfts() As JoinCondition
            Get
                If _DeduzirNfPIS_nfts_J Is Nothing Then
                    _DeduzirNfPIS_nfts_J = TearOff.DeduzirNfPIS_nfts
                End If

                Return _DeduzirNfPIS_nfts_J
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoCOFINS_nfts() As JoinCondition
            Get
                If _PorcBaseCalculoCOFINS_nfts_J Is Nothing Then
                    _PorcBaseCalculoCOFINS_nfts_J = TearOff.PorcBaseCalculoCOFINS_nfts
                End If

                Return _PorcBaseCalculoCOFINS_nfts_J
            End Get
        End Property

        Public ReadOnly Property ValBaseCalculoCOFINS_nfts() As JoinCondition
            Get
                If _ValBaseCalculoCOFINS_nfts_J Is Nothing Then
                    _ValBaseCalculoCOFINS_nfts_J = TearOff.ValBaseCalculoCOFINS_nfts
                End If

                Return _ValBaseCalculoCOFINS_nfts_J
            End Get
        End Property

        Public ReadOnly Property PorcCOFINS_nfts() As JoinCondition
            Get
                If _PorcCOFINS_nfts_J Is Nothing Then
                    _PorcCOFINS_nfts_J = TearOff.PorcCOFINS_nfts
                End If

                Return _PorcCOFINS_nfts_J
            End Get
        End Property

        Public ReadOnly Property OrigemBaseCalcCOFINS_nfts() As JoinCondition
            Get
                If _OrigemBaseCalcCOFINS_nfts_J Is Nothing Then
                    _OrigemBaseCalcCOFINS_nfts_J = TearOff.OrigemBaseCalcCOFINS_nfts
                End If

                Return _OrigemBaseCalcCOFINS_nfts_J
            End Get
        End Property

        Public ReadOnly Property ValCOFINS_nfts() As JoinCondition
            Get
                ' Adding a column to this clause takes three matching pieces: a _J field
                ' declaration, its reset line in ClearJoinConditions, and a getter in this same
                ' form.
                If _ValCOFINS_nfts_J Is Nothing Then
                    _ValCOFINS_nfts_J = TearOff.ValCOFINS_nfts
                End If

                Return _ValCOFINS_nfts_J
            End Get
        End Property

        Public ReadOnly Property DeduzirNfCOFINS_nfts() As JoinCondition
            Get
                If _DeduzirNfCOFINS_nfts_J Is Nothing Then
                    _DeduzirNfCOFINS_nfts_J = TearOff.DeduzirNfCOFINS_nfts
                End If

                Return _DeduzirNfCOFINS_nfts_J
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoCSSL_nfts() As JoinCondition
            Get
                If _PorcBaseCalculoCSSL_nfts_J Is Nothing Then
                    _PorcBaseCalculoCSSL_nfts_J = TearOff.PorcBaseCalculoCSSL_nfts
                End If

                Return _PorcBaseCalculoCSSL_nfts_J
            End Get
        End Property

        Public ReadOnly Property ValBaseCalculoCSSL_nfts() As JoinCondition
            Get
                ' Getters are independent of each other: filling this one neither fills nor
                ' touches any other _J field.
                If _ValBaseCalculoCSSL_nfts_J Is Nothing Then
                    _ValBaseCalculoCSSL_nfts_J = TearOff.ValBaseCalculoCSSL_nfts
                End If

                Return _ValBaseCalculoCSSL_nfts_J
            End Get
        End Property

        Public ReadOnly Property PorcCSSL_nfts() As JoinCondition
            Get
                If _PorcCSSL_nfts_J Is Nothing Then
                    _PorcCSSL_nfts_J = TearOff.PorcCSSL_nfts
                End If

                Return _PorcCSSL_nfts_J
            End Get
        End Property

        Public ReadOnly Property OrigemBaseCalcCSSL_nfts() As JoinCondition
            Get
                If _OrigemBaseCalcCSSL_nfts_J Is Nothing Then
                    _OrigemBaseCalcCSSL_nfts_J = TearOff.OrigemBaseCalcCSSL_nfts
                End If

                Return _OrigemBaseCalcCSSL_nfts_J
            End Get
        End Property

        Public ReadOnly Property ValCSSL_nfts() As JoinCondition
            Get
                ' This getter does not go through AddJoinCondition and builds no key string. The
                ' condition it returns comes entirely from TearOff.
                If _ValCSSL_nfts_J Is Nothing Then
                    _ValCSSL_nfts_J = TearOff.ValCSSL_nfts
                End If

                Return _ValCSSL_nfts_J
            End Get
        End Property

        Public ReadOnly Property DeduzirNfCSSL_nfts() As JoinCondition
            Get
                If _DeduzirNfCSSL_nfts_J Is Nothing Then
                    _DeduzirNfCSSL_nfts_J = TearOff.DeduzirNfCSSL_nfts
                End If

                Return _DeduzirNfCSSL_nfts_J
            End Get
        End Property

        Public ReadOnly Property PorcBaseCalculoINSS_nfts() As JoinCondition
            Get
                If _PorcBaseCalculoINSS_nfts_J Is Nothing Then
                    _PorcBaseCalculoINSS_nfts_J = TearOff.PorcBaseCalculoINSS_nfts
                End If

                Return _PorcBaseCalculoINSS_nfts_J
            End Get
        End Property

        Public ReadOnly Property ValBaseCalculoINSS_nfts() As JoinCondition
            Get
                If _ValBaseCalculoINSS_nfts_J Is Nothing Then
                    _ValBaseCalculoINSS_nfts_J = TearOff.ValBaseCalculoINSS_nfts
                End If

                Return _ValBaseCalculoINSS_nfts_J
            End Get
        End Property

        Public ReadOnly Property PorcINSS_nfts() As JoinCondition
            Get
                If _PorcINSS_nfts_J Is Nothing Then
                    _PorcINSS_nfts_J = TearOff.PorcINSS_nfts
                End If

                Return _PorcINSS_nfts_J
            End Get
        End Property

        Public ReadOnly Property OrigemBaseCalcINSS_nfts() As JoinCondition
            Get
                If _OrigemBaseCalcINSS_nfts_J Is Nothing Then
                    _OrigemBaseCalcINSS_nfts_J = TearOff.OrigemBaseCalcINSS_nfts
                End If

                Return _OrigemBaseCalcINSS_nfts_J
            End Get
        End Property

        Public ReadOnly Property ValINSS_nfts() As JoinCondition
            Get
                ' ClearResultColumn leaves this cached value in place. Only ClearJoinConditions
                ' sets it back to Nothing.
                If _ValINSS_nfts_J Is Nothing Then
                    _ValINSS_nfts_J = TearOff.ValINSS_nfts
                End If

                Return _ValINSS_nfts_J
            End Get
        End Property

        Public ReadOnly Property DeduzirNfINSS_nfts() As JoinCondition
            Get
                If _DeduzirNfINSS_nfts_J Is Nothing Then
                    _DeduzirNfINSS_nfts_J = TearOff.DeduzirNfINSS_nfts
                End If

                Return _DeduzirNfINSS_nfts_J
            End Get
        End Property

        Public ReadOnly Property ValBenSociais_nfts() As JoinCondition
            Get
                If _ValBenSociais_nfts_J Is Nothing Then
                    _ValBenSociais_nfts_J = TearOff.ValBenSociais_nfts
                End If

                Return _ValBenSociais_nfts_J
            End Get
        End Property

        Public ReadOnly Property ValDesconto_nfts() As JoinCondition
            Get
                If _ValDesconto_nfts_J Is Nothing Then
                    _ValDesconto_nfts_J = TearOff.ValDesconto_nfts
                End If

                Return _ValDesconto_nfts_J
            End Get
        End Property

        Public ReadOnly Property IncideDescTotServ_nfts() As JoinCondition
            Get
                If _IncideDescTotServ_nfts_J Is Nothing Then
                    _IncideDescTotServ_nfts_J = TearOff.IncideDescTotServ_nfts
                End If

                Return _IncideDescTotServ_nfts_J
            End Get
        End Property

        Public ReadOnly Property CodImpostoIRRF_nfts() As JoinCondition
            Get
                ' The first access costs one TearOff call. Later accesses are a field test and a
                ' return, with no lookup in the JoinConditions collection.
                If _CodImpostoIRRF_nfts_J Is Nothing Then
                    _CodImpostoIRRF_nfts_J = TearOff.CodImpostoIRRF_nfts
                End If

                Return _CodImpostoIRRF_nfts_J
            End Get
        End Property

        Public ReadOnly Property CodImpostoPIS_nfts() As JoinCondition
            Get
                If _CodImpostoPIS_nfts_J Is Nothing Then
                    _CodImpostoPIS_nfts_J = TearOff.CodImpostoPIS_nfts
                End If

                Return _CodImpostoPIS_nfts_J
            End Get
        End Property

        Public ReadOnly Property CodImpostoCOFINS_nfts() As JoinCondition
            Get
                If _CodImpostoCOFINS_nfts_J Is Nothing Then
                    _CodImpostoCOFINS_nfts_J = TearOff.CodImpostoCOFINS_nfts
                End If

                Return _CodImpostoCOFINS_nfts_J
            End Get
        End Property

        Public ReadOnly Property CodImpostoCSSL_nfts() As JoinCondition
            Get
                If _CodImpostoCSSL_nfts_J Is Nothing Then
                    _CodImpostoCSSL_nfts_J = TearOff.CodImpostoCSSL_nfts
                End If

                Return _CodImpostoCSSL_nfts_J
            End Get
        End Property

        Public ReadOnly Property CodImpostoINSS_nfts() As JoinCondition
            Get
                ' The property is ReadOnly, so a caller cannot replace the cached condition. It
                ' can only change the returned object or, from this class or a derived one, clear
                ' every cache at once through the Protected ClearJoinConditions.
                If _CodImpostoINSS_nfts_J Is Nothing Then
                    _CodImpostoINSS_nfts_J = TearOff.CodImpostoINSS_nfts
                End If

                Return _CodImpostoINSS_nfts_J
            End Get
        End Property

        Public ReadOnly Property CodImpostoISS_nfts() As JoinCondition
            Get
                If _CodImpostoISS_nfts_J Is Nothing Then
                    _CodImpostoISS_nfts_J = TearOff.CodImpostoISS_nfts
                End If

                Return _CodImpostoISS_nfts_J
            End Get
        End Property

        Public ReadOnly Property ValParcDeduzirIRRF_nfts() As JoinCondition
            Get
                If _ValParcDeduzirIRRF_nfts_J Is Nothing Then
                    _ValParcDeduzirIRRF_nfts_J = TearOff.ValParcDeduzirIRRF_nfts
                End If

                Return _ValParcDeduzirIRRF_nfts_J
            End Get
        End Property

        Public ReadOnly Property ValBasePisDebito_nfts() As JoinCondition
            Get
                ' Reading the property has a side effect on first use only: it assigns the field
                ' and may build TearOff. Inspecting it in a debugger watch can therefore fill the
                ' cache.
                If _ValBasePisDebito_nfts_J Is Nothing Then
                    _ValBasePisDebito_nfts_J = TearOff.ValBasePisDebito_nfts
                End If

                Return _ValBasePisDebito_nfts_J
            End Get
        End Property

        Public ReadOnly Property ValPisDebito_nfts() As JoinCondition
            Get
                If _ValPisDebito_nfts_J Is Nothing Then
                    _ValPisDebito_nfts_J = TearOff.ValPisDebito_nfts
                End If

                Return _ValPisDebito_nfts_J
            End Get
        End Property

        Public ReadOnly Property ValBaseCofinsDebito_nfts() As JoinCondition
            Get
                If _ValBaseCofinsDebito_nfts_J Is Nothing Then
                    _ValBaseCofinsDebito_nfts_J = TearOff.ValBaseCofinsDebito_nfts
                End If

                Return _ValBaseCofinsDebito_nfts_J
            End Get
        End Property

        Public ReadOnly Property ValCofinsDebito_nfts() As JoinCondition
            Get
                ' A value cached here survives later AddJoinCondition calls, because that method
                ' never reads or writes any _J field.
                If _ValCofinsDebito_nfts_J Is Nothing Then
                    _ValCofinsDebito_nfts_J = TearOff.ValCofinsDebito_nfts
                End If

                Return _ValCofinsDebito_nfts_J
            End Get
        End Property

    End Class
    #End Region	

End Class
