' Builds join conditions that filter on columns of the NotaFiscalEntTotalServico table, with one
' JoinCondition per column, as part of the entity's where-clause support. TearOffJoinParameter
' wraps a JoinParameter and, for each of its column properties, returns the condition already
' stored in that parameter's JoinConditions under the column name. If none is stored, it creates
' one with the Equal operand and registers it. JoinClause exposes one read-only property per
' column that asks TearOff for the condition on first read and keeps it in a backing field for
' that column. The wrapped JoinParameter's JoinConditions collection is the shared state the
' tear-off reads and grows, so it must be supplied at construction before any property is read.
Imports System
Imports System.Data.SqlTypes
Imports System.ComponentModel

Imports Talledex.UAU.DAL
Imports System.Xml.Serialization


''' <summary>
''' Represents a record of the 'NotaFiscalEntTotalServico' table.
''' </summary>
Partial Public MustInherit Class _NotaFiscalEntTotalServico

    Inherits SqlClientEntity

#Region "Where Clause"


Partial Public Class JoinClause


    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class TearOffJoinParameter

        ''' <summary>
        ''' Stores the JoinParameter that every property below reads from and adds to. No check is
        ''' made here, so passing Nothing is only noticed when a property first touches
        ''' _clause.JoinConditions and raises a NullReferenceException.
        ''' </summary>
        Sub New(ByVal clause As JoinParameter)
            Me._clause = clause
        End Sub
    
        ''' <summary>
        ''' Get-or-create for the Empresa_nfets column. On a first read ContainsKey is false, so a
        ''' new condition is built and handed to AddJoinCondition. Once the key is present, later
        ''' reads return the stored condition instead of building another, so repeated reads do not
        ''' keep creating conditions.
        ''' </summary>
        Public ReadOnly Property Empresa_nfets() As JoinCondition
            Get
                ' Starts as Nothing, but both branches below assign it, so the getter returns
                ' Nothing only if the entry stored under the key is itself Nothing.
                Dim where As JoinCondition = Nothing
                ' The same literal serves as the ContainsKey argument, the indexer key and the
                ' constructor's first argument. Keep all three identical when renaming, so that a
                ' later read still finds the condition created earlier.
                If _clause.JoinConditions.ContainsKey("Empresa_nfets") Then
                    where = _clause.JoinConditions("Empresa_nfets")
                Else
                    ' New conditions default to the Equal operand and carry the table name as
                    ' their last argument. The column's parameter is taken from
                    ' _NotaFiscalEntTotalServico.Parameters rather than built here, so it follows
                    ' that shared parameter definition.
                    where = New JoinCondition("Empresa_nfets", _NotaFiscalEntTotalServico.Parameters.Empresa_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, _
                        "NotaFiscalEntTotalServico")
                    ' Registering the condition in the wrapped clause is what lets a later
                    ' ContainsKey test succeed for this key. It is also what lets other code
                    ' holding the same JoinParameter look it up.
                    _clause.AddJoinCondition(where)
                End If

                ' JoinCondition is a reference type, which the Is Nothing tests in JoinClause
                ' require, so the caller receives the very object created or looked up here, not a
                ' copy.
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Same get-or-create as Empresa_nfets, but keyed by NumNfe_nfets. Reading both properties
        ''' asks the clause for two distinct keys, so each column gets its own condition.
        ''' </summary>
        Public ReadOnly Property NumNfe_nfets() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If _clause.JoinConditions.ContainsKey("NumNfe_nfets") Then
                    where = _clause.JoinConditions("NumNfe_nfets")
                Else
                    where = New JoinCondition("NumNfe_nfets", _NotaFiscalEntTotalServico.Parameters.NumNfe_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, _
                        "NotaFiscalEntTotalServico")
                    _clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        ''' <summary>
        ''' Follows the same three steps: look up, otherwise create with Equal, then register. Only
        ''' the column literal and the Parameters member differ, so this is the shape to copy when a
        ''' column is added to the tear-off.
        ''' </summary>
        Public ReadOnly Property ISSNota_nfets() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If _clause.JoinConditions.ContainsKey("ISSNota_nfets") Then
                    where = _clause.JoinConditions("ISSNota_nfets")
                Else
                    where = New JoinCondition("ISSNota_nfets", _NotaFiscalEntTotalServico.Parameters.ISSNota_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, _
                        "NotaFiscalEntTotalServico")
                    _clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        ''' <summary>
        ''' Same pattern for PorcISS_nfets. Because the lookup goes to _clause.JoinConditions, two
        ''' TearOffJoinParameter objects built over the same JoinParameter search the same
        ''' collection for this key.
        ''' </summary>
        Public ReadOnly Property PorcISS_nfets() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If _clause.JoinConditions.ContainsKey("PorcISS_nfets") Then
                    where = _clause.JoinConditions("PorcISS_nfets")
                Else
                    where = New JoinCondition("PorcISS_nfets", _NotaFiscalEntTotalServico.Parameters.PorcISS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, _
                        "NotaFiscalEntTotalServico")
                    _clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        ''' <summary>
        ''' The tear-off's only state. It is set in the constructor and not changed by any member
        ''' here, so every property works against the JoinParameter given at construction.
        ''' </summary>
        Private _clause as JoinParameter
    End Class

    ''' <summary>
    ''' Lazily cached. The first read takes the condition from TearOff and stores it in
    ''' _OrigemBaseCalcIRRF_nfets_J, and later reads return the stored object without calling
    ''' TearOff again. If TearOff yields Nothing, the field stays Nothing and the next read asks
    ''' TearOff again.
    ''' </summary>
    Public ReadOnly Property OrigemBaseCalcIRRF_nfets() As JoinCondition
        Get
            ' The Is Nothing test is the only cache marker, so there is no separate flag to keep
            ' in step. Setting the field back to Nothing would make the next read fetch afresh.
            If _OrigemBaseCalcIRRF_nfets_J Is Nothing Then
                _OrigemBaseCalcIRRF_nfets_J = TearOff.OrigemBaseCalcIRRF_nfets
            End If
            Return _OrigemBaseCalcIRRF_nfets_J
        End Get
    End Property

    ''' <summary>
    ''' Each column has its own backing field, so caching this one has no effect on
    ''' OrigemBaseCalcIRRF_nfets or on any other property.
    ''' </summary>
    Public ReadOnly Property ValIRRF_nfets() As JoinCondition
        Get
            If _ValIRRF_nfets_J Is Nothing Then
                _ValIRRF_nfets_J = TearOff.ValIRRF_nfets
            End If
            Return _ValIRRF_nfets_J
        End Get
    End Property

    ''' <summary>
    ''' Once cached, the value is fixed for the life of this JoinClause object. If TearOff would
    ''' later give a different condition for this column, this property keeps returning the first
    ''' one.
    ''' </summary>
    Public ReadOnly Property DeduzirNfIRRF_nfets() As JoinCondition
        Get
            If _DeduzirNfIRRF_nfets_J Is Nothing Then
                _DeduzirNfIRRF_nfets_J = TearOff.DeduzirNfIRRF_nfets
            End If
            Return _DeduzirNfIRRF_nfets_J
        End Get
    End Property

    ''' <summary>
    ''' Starts the PIS group (Porc, OrigemBaseCalc, Val, DeduzirNf). Its getters differ from one
    ''' another only in the backing field and TearOff member they name.
    ''' </summary>
    Public ReadOnly Property PorcPIS_nfets() As JoinCondition
        Get
            If _PorcPIS_nfets_J Is Nothing Then
                _PorcPIS_nfets_J = TearOff.PorcPIS_nfets
            End If
            Return _PorcPIS_nfets_J
        End Get
    End Property

    Public ReadOnly Property OrigemBaseCalcPIS_nfets() As JoinCondition
        Get
            If _OrigemBaseCalcPIS_nfets_J Is Nothing Then
                _OrigemBaseCalcPIS_nfets_J = TearOff.OrigemBaseCalcPIS_nfets
            End If
            Return _OrigemBaseCalcPIS_nfets_J
        End Get
    End Property

    ''' <summary>
    ''' When adding a column, copy this shape exactly. The Is Nothing test, the assignment and the
    ''' return must all name the same backing field; otherwise the property would fetch on every
    ''' read or return another column's condition.
    ''' </summary>
    Public ReadOnly Property ValPIS_nfets() As JoinCondition
        Get
            If _ValPIS_nfets_J Is Nothing Then
                _ValPIS_nfets_J = TearOff.ValPIS_nfets
            End If
            Return _ValPIS_nfets_J
        End Get
    End Property

    Public ReadOnly Property DeduzirNfPIS_nfets() As JoinCondition
        Get
            If _DeduzirNfPIS_nfets_J Is Nothing Then
                _DeduzirNfPIS_nfets_J = TearOff.DeduzirNfPIS_nfets
            End If
            Return _DeduzirNfPIS_nfets_J
        End Get
    End Property

    ''' <summary>
    ''' The COFINS group repeats the PIS shape. Nothing ties its four members together at run time,
    ''' so each is fetched and cached on its own first read.
    ''' </summary>
    Public ReadOnly Property PorcCOFINS_nfets() As JoinCondition
        Get
            If _PorcCOFINS_nfets_J Is Nothing Then
                _PorcCOFINS_nfets_J = TearOff.PorcCOFINS_nfets
            End If
            Return _PorcCOFINS_nfets_J
        End Get
    End Property

    Public ReadOnly Property OrigemBaseCalcCOFINS_nfets() As JoinCondition
        Get
            If _OrigemBaseCalcCOFINS_nfets_J Is Nothing Then
                _OrigemBaseCalcCOFINS_nfets_J = TearOff.OrigemBaseCalcCOFINS_nfets
            End If
            Return _OrigemBaseCalcCOFINS_nfets_J
        End Get
    End Property

    Public ReadOnly Property ValCOFINS_nfets() As JoinCondition
        Get
            If _ValCOFINS_nfets_J Is Nothing Then
                _ValCOFINS_nfets_J = TearOff.ValCOFINS_nfets
            End If
            Return _ValCOFINS_nfets_J
        End Get
    End Property

    Public ReadOnly Property DeduzirNfCOFINS_nfets() As JoinCondition
        Get
            If _DeduzirNfCOFINS_nfets_J Is Nothing Then
                _DeduzirNfCOFINS_nfets_J = TearOff.DeduzirNfCOFINS_nfets
            End If
            Return _DeduzirNfCOFINS_nfets_J
        End Get
    End Property

    ''' <summary>
    ''' The CSSL members keep that spelling, while NumCimpCSLL_nfets and
    ''' CSLLPossuiDiferencaXML_nfets further down use CSLL. Search for both spellings when working
    ''' on this group.
    ''' </summary>
    Public ReadOnly Property PorcCSSL_nfets() As JoinCondition
        Get
            If _PorcCSSL_nfets_J Is Nothing Then
                _PorcCSSL_nfets_J = TearOff.PorcCSSL_nfets
            End If
            Return _PorcCSSL_nfets_J
        End Get
    End Property

    Public ReadOnly Property OrigemBaseCalcCSSL_nfets() As JoinCondition
        Get
            If _OrigemBaseCalcCSSL_nfets_J Is Nothing Then
                _OrigemBaseCalcCSSL_nfets_J = TearOff.OrigemBaseCalcCSSL_nfets
            End If
            Return _OrigemBaseCalcCSSL_nfets_J
        End Get
    End Property

    Public ReadOnly Property ValCSSL_nfets() As JoinCondition
        Get
            If _ValCSSL_nfets_J Is Nothing Then
                _ValCSSL_nfets_J = TearOff.ValCSSL_nfets
            End If
            Return _ValCSSL_nfets_J
        End Get
    End Property

    Public ReadOnly Property DeduzirNfCSSL_nfets() As JoinCondition
        Get
            If _DeduzirNfCSSL_nfets_J Is Nothing Then
                _DeduzirNfCSSL_nfets_J = TearOff.DeduzirNfCSSL_nfets
            End If
            Return _DeduzirNfCSSL_nfets_J
        End Get
    End Property

    ''' <summary>
    ''' INSS group. The INSSAdicional members later in the class have their own fields and TearOff
    ''' members, so caching one of these does not cache any Adicional one.
    ''' </summary>
    Public ReadOnly Property PorcINSS_nfets() As JoinCondition
        Get
            If _PorcINSS_nfets_J Is Nothing Then
                _PorcINSS_nfets_J = TearOff.PorcINSS_nfets
            End If
            Return _PorcINSS_nfets_J
        End Get
    End Property

    Public ReadOnly Property OrigemBaseCalcINSS_nfets() As JoinCondition
        Get
            If _OrigemBaseCalcINSS_nfets_J Is Nothing Then
                _OrigemBaseCalcINSS_nfets_J = TearOff.OrigemBaseCalcINSS_nfets
            End If
            Return _OrigemBaseCalcINSS_nfets_J
        End Get
    End Property

    Public ReadOnly Property ValINSS_nfets() As JoinCondition
        Get
            If _ValINSS_nfets_J Is Nothing Then
                _ValINSS_nfets_J = TearOff.ValINSS_nfets
            End If
            Return _ValINSS_nfets_J
        End Get
    End Property

    Public ReadOnly Property DeduzirNfINSS_nfets() As JoinCondition
        Get
            If _DeduzirNfINSS_nfets_J Is Nothing Then
                _DeduzirNfINSS_nfets_J = TearOff.DeduzirNfINSS_nfets
            End If
            Return _DeduzirNfINSS_nfets_J
        End Get
    End Property

    ''' <summary>
    ''' Stands alone rather than belonging to a tax group, but it is cached in the same way as the
    ''' rest.
    ''' </summary>
    Public ReadOnly Property ValBenSociais_nfets() As JoinCondition
        Get
            If _ValBenSociais_nfets_J Is Nothing Then
                _ValBenSociais_nfets_J = TearOff.ValBenSociais_nfets
            End If
            Return _ValBenSociais_nfets_J
        End Get
    End Property

    ''' <summary>
    ''' Begins the CodImposto run, with one property each for IRRF, PIS, COFINS, CSSL, INSS and ISS.
    ''' The CBS and IBS code properties appear near the end of the class with the same getter.
    ''' </summary>
    Public ReadOnly Property CodImpostoIRRF_nfets() As JoinCondition
        Get
            If _CodImpostoIRRF_nfets_J Is Nothing Then
                _CodImpostoIRRF_nfets_J = TearOff.CodImpostoIRRF_nfets
            End If
            Return _CodImpostoIRRF_nfets_J
        End Get
    End Property

    Public ReadOnly Property CodImpostoPIS_nfets() As JoinCondition
        Get
            If _CodImpostoPIS_nfets_J Is Nothing Then
                _CodImpostoPIS_nfets_J = TearOff.CodImpostoPIS_nfets
            End If
            Return _CodImpostoPIS_nfets_J
        End Get
    End Property

    Public ReadOnly Property CodImpostoCOFINS_nfets() As JoinCondition
        Get
            If _CodImpostoCOFINS_nfets_J Is Nothing Then
                _CodImpostoCOFINS_nfets_J = TearOff.CodImpostoCOFINS_nfets
            End If
            Return _CodImpostoCOFINS_nfets_J
        End Get
    End Property

    Public ReadOnly Property CodImpostoCSSL_nfets() As JoinCondition
        Get
            If _CodImpostoCSSL_nfets_J Is Nothing Then
                _CodImpostoCSSL_nfets_J = TearOff.CodImpostoCSSL_nfets
            End If
            Return _CodImpostoCSSL_nfets_J
        End Get
    End Property

    Public ReadOnly Property CodImpostoINSS_nfets() As JoinCondition
        Get
            If _CodImpostoINSS_nfets_J Is Nothing Then
                _CodImpostoINSS_nfets_J = TearOff.CodImpostoINSS_nfets
            End If
            Return _CodImpostoINSS_nfets_J
        End Get
    End Property

    Public ReadOnly Property CodImpostoISS_nfets() As JoinCondition
        Get
            If _CodImpostoISS_nfets_J Is Nothing Then
                _CodImpostoISS_nfets_J = TearOff.CodImpostoISS_nfets
            End If
            Return _CodImpostoISS_nfets_J
        End Get
    End Property

    ''' <summary>
    ''' Porc and ValBaseCalculo pairs follow for ISS, IRRF, PIS, COFINS, CSSL and INSS. The two
    ''' members of a pair are separate conditions, so reading one neither fetches nor caches the
    ''' other.
    ''' </summary>
    Public ReadOnly Property PorcBaseCalculoISS_nfets() As JoinCondition
        Get
            If _PorcBaseCalculoISS_nfets_J Is Nothing Then
                _PorcBaseCalculoISS_nfets_J = TearOff.PorcBaseCalculoISS_nfets
            End If
            Return _PorcBaseCalculoISS_nfets_J
        End Get
    End Property

    Public ReadOnly Property ValBaseCalculoISS_nfets() As JoinCondition
        Get
            If _ValBaseCalculoISS_nfets_J Is Nothing Then
                _ValBaseCalculoISS_nfets_J = TearOff.ValBaseCalculoISS_nfets
            End If
            Return _ValBaseCalculoISS_nfets_J
        End Get
    End Property

    Public ReadOnly Property PorcBaseCalculoIRRF_nfets() As JoinCondition
        Get
            If _PorcBaseCalculoIRRF_nfets_J Is Nothing Then
                _PorcBaseCalculoIRRF_nfets_J = TearOff.PorcBaseCalculoIRRF_nfets
            End If
            Return _PorcBaseCalculoIRRF_nfets_J
        End Get
    End Property

    Public ReadOnly Property ValBaseCalculoIRRF_nfets() As JoinCondition
        Get
            If _ValBaseCalculoIRRF_nfets_J Is Nothing Then
                _ValBaseCalculoIRRF_nfets_J = TearOff.ValBaseCalculoIRRF_nfets
            End If
            Return _ValBaseCalculoIRRF_nfets_J
        End Get
    End Property

    Public ReadOnly Property PorcBaseCalculoPIS_nfets() As JoinCondition
        Get
            If _PorcBaseCalculoPIS_nfets_J Is Nothing Then
                _PorcBaseCalculoPIS_nfets_J = TearOff.PorcBaseCalculoPIS_nfets
            End If
            Return _PorcBaseCalculoPIS_nfets_J
        End Get
    End Property

    Public ReadOnly Property ValBaseCalculoPIS_nfets() As JoinCondition
        Get
            If _ValBaseCalculoPIS_nfets_J Is Nothing Then
                _ValBaseCalculoPIS_nfets_J = TearOff.ValBaseCalculoPIS_nfets
            End If
            Return _ValBaseCalculoPIS_nfets_J
        End Get
    End Property

    Public ReadOnly Property PorcBaseCalculoCOFINS_nfets() As JoinCondition
        Get
            If _PorcBaseCalculoCOFINS_nfets_J Is Nothing Then
                _PorcBaseCalculoCOFINS_nfets_J = TearOff.PorcBaseCalculoCOFINS_nfets
            End If
            Return _PorcBaseCalculoCOFINS_nfets_J
        End Get
    End Property

    Public ReadOnly Property ValBaseCalculoCOFINS_nfets() As JoinCondition
        Get
            If _ValBaseCalculoCOFINS_nfets_J Is Nothing Then
                _ValBaseCalculoCOFINS_nfets_J = TearOff.ValBaseCalculoCOFINS_nfets
            End If
            Return _ValBaseCalculoCOFINS_nfets_J
        End Get
    End Property

    Public ReadOnly Property PorcBaseCalculoCSSL_nfets() As JoinCondition
        Get
            If _PorcBaseCalculoCSSL_nfets_J Is Nothing Then
                _PorcBaseCalculoCSSL_nfets_J = TearOff.PorcBaseCalculoCSSL_nfets
            End If
            Return _PorcBaseCalculoCSSL_nfets_J
        End Get
    End Property

    Public ReadOnly Property ValBaseCalculoCSSL_nfets() As JoinCondition
        Get
            If _ValBaseCalculoCSSL_nfets_J Is Nothing Then
                _ValBaseCalculoCSSL_nfets_J = TearOff.ValBaseCalculoCSSL_nfets
            End If
            Return _ValBaseCalculoCSSL_nfets_J
        End Get
    End Property

    Public ReadOnly Property PorcBaseCalculoINSS_nfets() As JoinCondition
        Get
            If _PorcBaseCalculoINSS_nfets_J Is Nothing Then
                _PorcBaseCalculoINSS_nfets_J = TearOff.PorcBaseCalculoINSS_nfets
            End If
            Return _PorcBaseCalculoINSS_nfets_J
        End Get
    End Property

    Public ReadOnly Property ValBaseCalculoINSS_nfets() As JoinCondition
        Get
            If _ValBaseCalculoINSS_nfets_J Is Nothing Then
                _ValBaseCalculoINSS_nfets_J = TearOff.ValBaseCalculoINSS_nfets
            End If
            Return _ValBaseCalculoINSS_nfets_J
        End Get
    End Property

    ''' <summary>
    ''' An IRRF column outside the IRRF group above. It is still cached independently through its
    ''' own _ValParcDeduzirIRRF_nfets_J field.
    ''' </summary>
    Public ReadOnly Property ValParcDeduzirIRRF_nfets() As JoinCondition
        Get
            If _ValParcDeduzirIRRF_nfets_J Is Nothing Then
                _ValParcDeduzirIRRF_nfets_J = TearOff.ValParcDeduzirIRRF_nfets
            End If
            Return _ValParcDeduzirIRRF_nfets_J
        End Get
    End Property

    ''' <summary>
    ''' The credit members use mixed case (Pis, Cofins), unlike the upper-case PIS and COFINS
    ''' members. Property, field and TearOff names must match exactly as written.
    ''' </summary>
    Public ReadOnly Property ValBasePisCredito_nfets() As JoinCondition
        Get
            If _ValBasePisCredito_nfets_J Is Nothing Then
                _ValBasePisCredito_nfets_J = TearOff.ValBasePisCredito_nfets
            End If
            Return _ValBasePisCredito_nfets_J
        End Get
    End Property

    Public ReadOnly Property ValPisCredito_nfets() As JoinCondition
        Get
            If _ValPisCredito_nfets_J Is Nothing Then
                _ValPisCredito_nfets_J = TearOff.ValPisCredito_nfets
            End If
            Return _ValPisCredito_nfets_J
        End Get
    End Property

    Public ReadOnly Property ValBaseCofinsCredito_nfets() As JoinCondition
        Get
            If _ValBaseCofinsCredito_nfets_J Is Nothing Then
                _ValBaseCofinsCredito_nfets_J = TearOff.ValBaseCofinsCredito_nfets
            End If
            Return _ValBaseCofinsCredito_nfets_J
        End Get
    End Property

    Public ReadOnly Property ValCofinsCredito_nfets() As JoinCondition
        Get
            If _ValCofinsCredito_nfets_J Is Nothing Then
                _ValCofinsCredito_nfets_J = TearOff.ValCofinsCredito_nfets
            End If
            Return _ValCofinsCredito_nfets_J
        End Get
    End Property

    ''' <summary>
    ''' Opens the NumCimp run for ISS, IRRF, PIS, COFINS, CSLL and INSS. The CBS and IBS NumCimp
    ''' members follow later and use the same caching.
    ''' </summary>
    Public ReadOnly Property NumCimpISS_nfets() As JoinCondition
        Get
            If _NumCimpISS_nfets_J Is Nothing Then
                _NumCimpISS_nfets_J = TearOff.NumCimpISS_nfets
            End If
            Return _NumCimpISS_nfets_J
        End Get
    End Property

    Public ReadOnly Property NumCimpIRRF_nfets() As JoinCondition
        Get
            If _NumCimpIRRF_nfets_J Is Nothing Then
                _NumCimpIRRF_nfets_J = TearOff.NumCimpIRRF_nfets
            End If
            Return _NumCimpIRRF_nfets_J
        End Get
    End Property

    Public ReadOnly Property NumCimpPIS_nfets() As JoinCondition
        Get
            If _NumCimpPIS_nfets_J Is Nothing Then
                _NumCimpPIS_nfets_J = TearOff.NumCimpPIS_nfets
            End If
            Return _NumCimpPIS_nfets_J
        End Get
    End Property

    Public ReadOnly Property NumCimpCOFINS_nfets() As JoinCondition
        Get
            If _NumCimpCOFINS_nfets_J Is Nothing Then
                _NumCimpCOFINS_nfets_J = TearOff.NumCimpCOFINS_nfets
            End If
            Return _NumCimpCOFINS_nfets_J
        End Get
    End Property

    Public ReadOnly Property NumCimpCSLL_nfets() As JoinCondition
        Get
            If _NumCimpCSLL_nfets_J Is Nothing Then
                _NumCimpCSLL_nfets_J = TearOff.NumCimpCSLL_nfets
            End If
            Return _NumCimpCSLL_nfets_J
        End Get
    End Property

    Public ReadOnly Property NumCimpINSS_nfets() As JoinCondition
        Get
            If _NumCimpINSS_nfets_J Is Nothing Then
                _NumCimpINSS_nfets_J = TearOff.NumCimpINSS_nfets
            End If
            Return _NumCimpINSS_nfets_J
        End Get
    End Property

    ''' <summary>
    ''' The INSSAdicional members (OrigemBaseCalc, PorcBaseCalculo, Porc, DeduzirNf, Tipo, Val and
    ''' ValBaseCalculo) are cached like the others. TipoINSSAdicional_nfets is the only Tipo column
    ''' in this class.
    ''' </summary>
    Public ReadOnly Property OrigemBaseCalcINSSAdicional_nfets() As JoinCondition
        Get
            If _OrigemBaseCalcINSSAdicional_nfets_J Is Nothing Then
                _OrigemBaseCalcINSSAdicional_nfets_J = TearOff.OrigemBaseCalcINSSAdicional_nfets
            End If
            Return _OrigemBaseCalcINSSAdicional_nfets_J
        End Get
    End Property

    Public ReadOnly Property PorcBaseCalculoINSSAdicional_nfets() As JoinCondition
        Get
            If _PorcBaseCalculoINSSAdicional_nfets_J Is Nothing Then
                _PorcBaseCalculoINSSAdicional_nfets_J = TearOff.PorcBaseCalculoINSSAdicional_nfets
            End If
            Return _PorcBaseCalculoINSSAdicional_nfets_J
        End Get
    End Property

    Public ReadOnly Property PorcINSSAdicional_nfets() As JoinCondition
        Get
            If _PorcINSSAdicional_nfets_J Is Nothing Then
                _PorcINSSAdicional_nfets_J = TearOff.PorcINSSAdicional_nfets
            End If
            Return _PorcINSSAdicional_nfets_J
        End Get
    End Property

    Public ReadOnly Property DeduzirNfINSSAdicional_nfets() As JoinCondition
        Get
            If _DeduzirNfINSSAdicional_nfets_J Is Nothing Then
                _DeduzirNfINSSAdicional_nfets_J = TearOff.DeduzirNfINSSAdicional_nfets
            End If
            Return _DeduzirNfINSSAdicional_nfets_J
        End Get
    End Property

    Public ReadOnly Property TipoINSSAdicional_nfets() As JoinCondition
        Get
            If _TipoINSSAdicional_nfets_J Is Nothing Then
                _TipoINSSAdicional_nfets_J = TearOff.TipoINSSAdicional_nfets
            End If
            Return _TipoINSSAdicional_nfets_J
        End Get
    End Property

    Public ReadOnly Property ValINSSAdicional_nfets() As JoinCondition
        Get
            If _ValINSSAdicional_nfets_J Is Nothing Then
                _ValINSSAdicional_nfets_J = TearOff.ValINSSAdicional_nfets
            End If
            Return _ValINSSAdicional_nfets_J
        End Get
    End Property

    Public ReadOnly Property ValBaseCalculoINSSAdicional_nfets() As JoinCondition
        Get
            If _ValBaseCalculoINSSAdicional_nfets_J Is Nothing Then
                _ValBaseCalculoINSSAdicional_nfets_J = TearOff.ValBaseCalculoINSSAdicional_nfets
            End If
            Return _ValBaseCalculoINSSAdicional_nfets_J
        End Get
    End Property

    ''' <summary>
    ''' One PossuiDiferencaXML member per tax. As with every getter here, the only effect within
    ''' this class of reading it is filling its own backing field.
    ''' </summary>
    Public ReadOnly Property ISSPossuiDiferencaXML_nfets() As JoinCondition
        Get
            If _ISSPossuiDiferencaXML_nfets_J Is Nothing Then
                _ISSPossuiDiferencaXML_nfets_J = TearOff.ISSPossuiDiferencaXML_nfets
            End If
            Return _ISSPossuiDiferencaXML_nfets_J
        End Get
    End Property

    Public ReadOnly Property IRRFPossuiDiferencaXML_nfets() As JoinCondition
        Get
            If _IRRFPossuiDiferencaXML_nfets_J Is Nothing Then
                _IRRFPossuiDiferencaXML_nfets_J = TearOff.IRRFPossuiDiferencaXML_nfets
            End If
            Return _IRRFPossuiDiferencaXML_nfets_J
        End Get
    End Property

    Public ReadOnly Property PISPossuiDiferencaXML_nfets() As JoinCondition
        Get
            If _PISPossuiDiferencaXML_nfets_J Is Nothing Then
                _PISPossuiDiferencaXML_nfets_J = TearOff.PISPossuiDiferencaXML_nfets
            End If
            Return _PISPossuiDiferencaXML_nfets_J
        End Get
    End Property

    Public ReadOnly Property COFINSPossuiDiferencaXML_nfets() As JoinCondition
        Get
            If _COFINSPossuiDiferencaXML_nfets_J Is Nothing Then
                _COFINSPossuiDiferencaXML_nfets_J = TearOff.COFINSPossuiDiferencaXML_nfets
            End If
            Return _COFINSPossuiDiferencaXML_nfets_J
        End Get
    End Property

    Public ReadOnly Property CSLLPossuiDiferencaXML_nfets() As JoinCondition
        Get
            If _CSLLPossuiDiferencaXML_nfets_J Is Nothing Then
                _CSLLPossuiDiferencaXML_nfets_J = TearOff.CSLLPossuiDiferencaXML_nfets
            End If
            Return _CSLLPossuiDiferencaXML_nfets_J
        End Get
    End Property

    Public ReadOnly Property INSSPossuiDiferencaXML_nfets() As JoinCondition
        Get
            If _INSSPossuiDiferencaXML_nfets_J Is Nothing Then
                _INSSPossuiDiferencaXML_nfets_J = TearOff.INSSPossuiDiferencaXML_nfets
            End If
            Return _INSSPossuiDiferencaXML_nfets_J
        End Get
    End Property

    ''' <summary>
    ''' The CBS and IBS block pairs each rate with an Efetiva column (CBS, IBSUF, IBSMunicipio).
    ''' Each pair is two distinct columns with distinct cached conditions, so reading one does not
    ''' read the other.
    ''' </summary>
    Public ReadOnly Property PorcCBS_nfets() As JoinCondition
        Get
            If _PorcCBS_nfets_J Is Nothing Then
                _PorcCBS_nfets_J = TearOff.PorcCBS_nfets
            End If
            Return _PorcCBS_nfets_J
        End Get
    End Property

    Public ReadOnly Property PorcCBSEfetiva_nfets() As JoinCondition
        Get
            If _PorcCBSEfetiva_nfets_J Is Nothing Then
                _PorcCBSEfetiva_nfets_J = TearOff.PorcCBSEfetiva_nfets
            End If
            Return _PorcCBSEfetiva_nfets_J
        End Get
    End Property

    Public ReadOnly Property PorcIBSUF_nfets() As JoinCondition
        Get
            If _PorcIBSUF_nfets_J Is Nothing Then
                _PorcIBSUF_nfets_J = TearOff.PorcIBSUF_nfets
            End If
            Return _PorcIBSUF_nfets_J
        End Get
    End Property

    Public ReadOnly Property PorcIBSUFEfetiva_nfets() As JoinCondition
        Get
            If _PorcIBSUFEfetiva_nfets_J Is Nothing Then
                _PorcIBSUFEfetiva_nfets_J = TearOff.PorcIBSUFEfetiva_nfets
            End If
            Return _PorcIBSUFEfetiva_nfets_J
        End Get
    End Property

    Public ReadOnly Property PorcIBSMunicipio_nfets() As JoinCondition
        Get
            If _PorcIBSMunicipio_nfets_J Is Nothing Then
                _PorcIBSMunicipio_nfets_J = TearOff.PorcIBSMunicipio_nfets
            End If
            Return _PorcIBSMunicipio_nfets_J
        End Get
    End Property

    Public ReadOnly Property PorcIBSMunicipioEfetiva_nfets() As JoinCondition
        Get
            If _PorcIBSMunicipioEfetiva_nfets_J Is Nothing Then
                _PorcIBSMunicipioEfetiva_nfets_J = TearOff.PorcIBSMunicipioEfetiva_nfets
            End If
            Return _PorcIBSMunicipioEfetiva_nfets_J
        End Get
    End Property

    ''' <summary>
    ''' A single base column is named for both CBS and IBS, whereas the taxes above each have their
    ''' own ValBaseCalculo member.
    ''' </summary>
    Public ReadOnly Property ValBaseCBSIBS_nfets() As JoinCondition
        Get
            If _ValBaseCBSIBS_nfets_J Is Nothing Then
                _ValBaseCBSIBS_nfets_J = TearOff.ValBaseCBSIBS_nfets
            End If
            Return _ValBaseCBSIBS_nfets_J
        End Get
    End Property

    Public ReadOnly Property ValCBS_nfets() As JoinCondition
        Get
            If _ValCBS_nfets_J Is Nothing Then
                _ValCBS_nfets_J = TearOff.ValCBS_nfets
            End If
            Return _ValCBS_nfets_J
        End Get
    End Property

    Public ReadOnly Property ValIBSUF_nfets() As JoinCondition
        Get
            If _ValIBSUF_nfets_J Is Nothing Then
                _ValIBSUF_nfets_J = TearOff.ValIBSUF_nfets
            End If
            Return _ValIBSUF_nfets_J
        End Get
    End Property

    Public ReadOnly Property ValIBSMunicipio_nfets() As JoinCondition
        Get
            If _ValIBSMunicipio_nfets_J Is Nothing Then
                _ValIBSMunicipio_nfets_J = TearOff.ValIBSMunicipio_nfets
            End If
            Return _ValIBSMunicipio_nfets_J
        End Get
    End Property

    ''' <summary>
    ''' These NumCimp members, and the CodImposto ones below, use the short form IBSMun, while the
    ''' rate and value members above spell out IBSMunicipio. Keep each name's spelling as it stands
    ''' when adding or renaming.
    ''' </summary>
    Public ReadOnly Property NumCimpCBS_nfets() As JoinCondition
        Get
            If _NumCimpCBS_nfets_J Is Nothing Then
                _NumCimpCBS_nfets_J = TearOff.NumCimpCBS_nfets
            End If
            Return _NumCimpCBS_nfets_J
        End Get
    End Property

    Public ReadOnly Property NumCimpIBSUF_nfets() As JoinCondition
        Get
            If _NumCimpIBSUF_nfets_J Is Nothing Then
                _NumCimpIBSUF_nfets_J = TearOff.NumCimpIBSUF_nfets
            End If
            Return _NumCimpIBSUF_nfets_J
        End Get
    End Property

    Public ReadOnly Property NumCimpIBSMun_nfets() As JoinCondition
        Get
            If _NumCimpIBSMun_nfets_J Is Nothing Then
                _NumCimpIBSMun_nfets_J = TearOff.NumCimpIBSMun_nfets
            End If
            Return _NumCimpIBSMun_nfets_J
        End Get
    End Property

    ''' <summary>
    ''' Uses the Porcent prefix instead of Porc; the getter is otherwise the same lazy fetch.
    ''' </summary>
    Public ReadOnly Property PorcentReducaoCBS_nfets() As JoinCondition
        Get
            If _PorcentReducaoCBS_nfets_J Is Nothing Then
                _PorcentReducaoCBS_nfets_J = TearOff.PorcentReducaoCBS_nfets
            End If
            Return _PorcentReducaoCBS_nfets_J
        End Get
    End Property

    Public ReadOnly Property PorcentReducaoIBS_nfets() As JoinCondition
        Get
            If _PorcentReducaoIBS_nfets_J Is Nothing Then
                _PorcentReducaoIBS_nfets_J = TearOff.PorcentReducaoIBS_nfets
            End If
            Return _PorcentReducaoIBS_nfets_J
        End Get
    End Property

    ''' <summary>
    ''' Last group of the class. Like all the others it fetches only on first read, so a JoinClause
    ''' that never reads these leaves their fields Nothing and never asks TearOff for them.
    ''' </summary>
    Public ReadOnly Property CodImpostoCBS_nfets() As JoinCondition
        Get
            If _CodImpostoCBS_nfets_J Is Nothing Then
                _CodImpostoCBS_nfets_J = TearOff.CodImpostoCBS_nfets
            End If
            Return _CodImpostoCBS_nfets_J
        End Get
    End Property

    Public ReadOnly Property CodImpostoIBSUF_nfets() As JoinCondition
        Get
            If _CodImpostoIBSUF_nfets_J Is Nothing Then
                _CodImpostoIBSUF_nfets_J = TearOff.CodImpostoIBSUF_nfets
            End If
            Return _CodImpostoIBSUF_nfets_J
        End Get
    End Property

    Public ReadOnly Property CodImpostoIBSMun_nfets() As JoinCondition
        Get
            If _CodImpostoIBSMun_nfets_J Is Nothing Then
                _CodImpostoIBSMun_nfets_J = TearOff.CodImpostoIBSMun_nfets
            End If
            Return _CodImpostoIBSMun_nfets_J
        End Get
    End Property

End Class

#End Region

End Class
