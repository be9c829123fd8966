' Builds a filter object for the service-total invoice entity, where each table column is exposed
' as a WhereParameter that is fetched once and then kept. A column property first checks its own
' private backing field. Only when that field is Nothing does it ask the shared
' TearOffWhereParameter for the member of the same name, and the TearOff property creates that
' tear-off from this WhereClause the first time it is needed. Control passes from the column
' property to TearOff to the tear-off member, and the result comes back into the backing field.
' The shared state is the single tear-off plus one backing field per column. No particular call
' order is required, because whichever column is read first also causes the tear-off to be built.
Imports System.Data.SqlClient

Imports Talledex.UAU
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _NotaFiscalTotalServico
    Inherits Talledex.UAU.DAL.SqlClientEntity
    Partial Private Class MyFields
#If False Then
        ''' <summary>
        ''' These properties are auto-implemented with public setters, so each holds Nothing
        ''' until something assigns it. Code that reads one of these column fields must handle
        ''' Nothing.
        ''' </summary>
        Public Property ValBaseCBSIBS_nfts() As UAUADODB.Field
        Public Property ValCBS_nfts() As UAUADODB.Field
        Public Property ValIBSUF_nfts() As UAUADODB.Field
        Public Property ValIBSMunicipio_nfts() As UAUADODB.Field
        Public Property PorcentReducaoCBS_nfts() As UAUADODB.Field
        Public Property PorcentReducaoIBS_nfts() As UAUADODB.Field
#End If
    End Class
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class WhereClause
        ''' <summary>
        ''' The entity is stored exactly as given and is not checked for Nothing here, so a
        ''' Nothing entity is accepted without error when the filter is built.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            ' The constructor does nothing else. Right after New, the tear-off and every column
            ' field are still Nothing, so the first property read sets up state, not construction.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off object is built on first read and then reused. Every column property
        ''' below reads through this single instance, so all parameters of one WhereClause come
        ''' from the same TearOffWhereParameter. The tear-off is built from this WhereClause, so
        ''' its lifetime is tied to this filter and not shared with other WhereClause objects.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' Lazy creation means a WhereClause that never has a column read does not
                ' construct a tear-off at all.
                If _tearOff Is Nothing Then
                    ' Me is passed, not _entity, so the tear-off is bound to this filter object.
                    ' Two WhereClause objects over the same entity each build their own tear-off
                    ' through this property, and so each gets its own parameters.
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                ' Returning the stored field instead of a new object is what lets every column
                ' property draw from one source. Creating a new tear-off on each read would give
                ' each column a parameter from a different tear-off.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each column property caches the parameter from the tear-off on first read and
        ''' returns that same object afterwards. A condition set on the returned parameter
        ''' therefore stays attached to this WhereClause, and later reads see it. If the
        ''' tear-off hands back Nothing, nothing is cached and the next read asks the tear-off
        ''' again. Reading a column through TearOff directly bypasses this cache, so it is not
        ''' guaranteed to give the same object as the property here.
        ''' </summary>
        Public ReadOnly Property Empresa_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                ' The Nothing test is the only guard, so the cached object is never replaced
                ' once set. To start a column over, use a new WhereClause.
                If _Empresa_nfts_W Is Nothing Then
                    ' Trace on a new WhereClause when Empresa_nfts is read first: _Empresa_nfts_W
                    ' is Nothing, so TearOff is read. _tearOff is also Nothing, so it is created,
                    ' and then its Empresa_nfts member is stored here. A second read of
                    ' Empresa_nfts skips both steps and returns the stored object.
                    _Empresa_nfts_W = TearOff.Empresa_nfts
                End If
                ' Callers receive the stored reference itself, not a copy made here. A condition
                ' applied through one caller's handle is therefore seen by every other caller of
                ' this property on the same WhereClause.
                Return _Empresa_nfts_W
            End Get
        End Property
        ''' <summary>
        ''' This property follows the same first-read caching as Empresa_nfts. Its parameter is
        ''' independent of every other column's.
        ''' </summary>
        Public ReadOnly Property NumNf_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumNf_nfts_W Is Nothing Then
                    ' If NumNf_nfts is read after Empresa_nfts, TearOff already holds an instance,
                    ' so this line only asks that existing tear-off for the column. The TearOff
                    ' property builds the tear-off only on the first read, however many columns
                    ' follow.
                    _NumNf_nfts_W = TearOff.NumNf_nfts
                End If
                Return _NumNf_nfts_W
            End Get
        End Property
        ''' <summary>
        ''' This property follows the same first-read caching. Reading it without setting a
        ''' condition still creates and keeps the parameter object.
        ''' </summary>
        Public ReadOnly Property ValTotServ_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotServ_nfts_W Is Nothing Then
                    ' A value column goes through exactly the same path as Empresa_nfts and
                    ' NumNf_nfts. Nothing in this getter depends on the column's data type; that
                    ' is left to the tear-off and the WhereParameter it returns.
                    _ValTotServ_nfts_W = TearOff.ValTotServ_nfts
                End If
                Return _ValTotServ_nfts_W
            End Get
        End Property
        ''' <summary>
        ''' The ISS group runs from here to DeduzirNfISS_nfts. Each property caches its own
        ''' parameter the same way, so setting one does not touch the others.
        ''' </summary>
        Public ReadOnly Property ISSNota_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ISSNota_nfts_W Is Nothing Then
                    ' The tear-off member has the same name as this property. Renaming a column
                    ' therefore means renaming the property, its backing field and the tear-off
                    ' member together, or this line no longer compiles.
                    _ISSNota_nfts_W = TearOff.ISSNota_nfts
                End If
                Return _ISSNota_nfts_W
            End Get
        End Property
        Public ReadOnly Property PorcBaseCalculoISS_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PorcBaseCalculoISS_nfts_W Is Nothing Then
                    ' Reading this base-percentage column has no effect on ValBaseCalculoISS_nfts
                    ' or PorcISS_nfts. The getters are not linked, so any relation between a base
                    ' percentage and a base value has to be expressed by setting both parameters.
                    _PorcBaseCalculoISS_nfts_W = TearOff.PorcBaseCalculoISS_nfts
                End If
                Return _PorcBaseCalculoISS_nfts_W
            End Get
        End Property
        Public ReadOnly Property ValBaseCalculoISS_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValBaseCalculoISS_nfts_W Is Nothing Then
                    ' Copying this block for a new column takes matching edits in three places:
                    ' the property name, the backing field in both the test and the assignment,
                    ' and the tear-off member. If the test names one field and the assignment
                    ' another, the getter either fetches again on every read or returns a
                    ' different column's parameter.
                    _ValBaseCalculoISS_nfts_W = TearOff.ValBaseCalculoISS_nfts
                End If
                Return _ValBaseCalculoISS_nfts_W
            End Get
        End Property
        Public ReadOnly Property PorcISS_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PorcISS_nfts_W Is Nothing Then
                    ' TearOff is read through the property, not through the _tearOff field. That
                    ' lets this getter work even when it is the first member touched. On a fresh
                    ' WhereClause, _tearOff would still be Nothing, and accessing a member on it
                    ' would fail.
                    _PorcISS_nfts_W = TearOff.PorcISS_nfts
                End If
                Return _PorcISS_nfts_W
            End Get
        End Property
        Public ReadOnly Property OrigemBaseCalcISS_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _OrigemBaseCalcISS_nfts_W Is Nothing Then
                    ' This getter does no validation of the column or of any value later set on
                    ' it. It only fetches the parameter and stores it, the same as for the numeric
                    ' columns around it.
                    _OrigemBaseCalcISS_nfts_W = TearOff.OrigemBaseCalcISS_nfts
                End If
                Return _OrigemBaseCalcISS_nfts_W
            End Get
        End Property
        Public ReadOnly Property ValISS_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValISS_nfts_W Is Nothing Then
                    ' Reading ValISS_nfts and then PorcISS_nfts makes two calls into the same
                    ' tear-off and fills two separate fields. Neither read changes the other
                    ' column's cached parameter.
                    _ValISS_nfts_W = TearOff.ValISS_nfts
                End If
                Return _ValISS_nfts_W
            End Get
        End Property
        Public ReadOnly Property DeduzirNfISS_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DeduzirNfISS_nfts_W Is Nothing Then
                    ' The Deduzir column ends each tax group. Its parameter is separate from the
                    ' group's Val column, so filtering on both the deduction and the value means
                    ' setting two WhereParameter objects.
                    _DeduzirNfISS_nfts_W = TearOff.DeduzirNfISS_nfts
                End If
                Return _DeduzirNfISS_nfts_W
            End Get
        End Property
        ''' <summary>
        ''' The IRRF group runs from here to DeduzirNfIRRF_nfts, and each property caches its
        ''' parameter separately on first read.
        ''' </summary>
        Public ReadOnly Property PorcBaseCalculoIRRF_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PorcBaseCalculoIRRF_nfts_W Is Nothing Then
                    ' The IRRF group follows the ISS layout without the leading ISSNota column:
                    ' PorcBaseCalculo, ValBaseCalculo, Porc, OrigemBaseCalc, Val, then Deduzir.
                    ' PIS, COFINS, CSSL and INSS below use the same six columns.
                    _PorcBaseCalculoIRRF_nfts_W = TearOff.PorcBaseCalculoIRRF_nfts
                End If
                Return _PorcBaseCalculoIRRF_nfts_W
            End Get
        End Property
        Public ReadOnly Property ValBaseCalculoIRRF_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValBaseCalculoIRRF_nfts_W Is Nothing Then
                    _ValBaseCalculoIRRF_nfts_W = TearOff.ValBaseCalculoIRRF_nfts
                End If
                Return _ValBaseCalculoIRRF_nfts_W
            End Get
        End Property
        Public ReadOnly Property PorcIRRF_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PorcIRRF_nfts_W Is Nothing Then
                    ' Percentage and value are separate parameters. Filtering PorcIRRF_nfts does
                    ' not constrain ValIRRF_nfts, and no getter derives one from the other.
                    _PorcIRRF_nfts_W = TearOff.PorcIRRF_nfts
                End If
                Return _PorcIRRF_nfts_W
            End Get
        End Property
        Public ReadOnly Property OrigemBaseCalcIRRF_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _OrigemBaseCalcIRRF_nfts_W Is Nothing Then
                    _OrigemBaseCalcIRRF_nfts_W = TearOff.OrigemBaseCalcIRRF_nfts
                End If
                Return _OrigemBaseCalcIRRF_nfts_W
            End Get
        End Property
        Public ReadOnly Property ValIRRF_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValIRRF_nfts_W Is Nothing Then
                    ' Worked count for three reads, ValIRRF_nfts, then PorcIRRF_nfts, then
                    ' ValIRRF_nfts again: the tear-off is called twice, not three times, because
                    ' the third read finds _ValIRRF_nfts_W already set.
                    _ValIRRF_nfts_W = TearOff.ValIRRF_nfts
                End If
                Return _ValIRRF_nfts_W
            End Get
        End Property
        Public ReadOnly Property DeduzirNfIRRF_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DeduzirNfIRRF_nfts_W Is Nothing Then
                    ' Once this field is set, it keeps the same parameter for the life of the
                    ' WhereClause. A caller that wants a different IRRF deduction filter alongside
                    ' it needs a second WhereClause.
                    _DeduzirNfIRRF_nfts_W = TearOff.DeduzirNfIRRF_nfts
                End If
                Return _DeduzirNfIRRF_nfts_W
            End Get
        End Property
        ''' <summary>
        ''' The PIS group runs from here to DeduzirNfPIS_nfts, with the same per-column
        ''' first-read caching.
        ''' </summary>
        Public ReadOnly Property PorcBaseCalculoPIS_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PorcBaseCalculoPIS_nfts_W Is Nothing Then
                    ' PIS appears twice in this class: in this group, and in the
                    ' ValBasePisDebito_nfts and ValPisDebito_nfts pair further down. Each column
                    ' has its own cached parameter, so a filter on one set does not reach the
                    ' other.
                    _PorcBaseCalculoPIS_nfts_W = TearOff.PorcBaseCalculoPIS_nfts
                End If
                Return _PorcBaseCalculoPIS_nfts_W
            End Get
        End Property
        Public ReadOnly Property ValBaseCalculoPIS_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValBaseCalculoPIS_nfts_W Is Nothing Then
                    _ValBaseCalculoPIS_nfts_W = TearOff.ValBaseCalculoPIS_nfts
                End If
                Return _ValBaseCalculoPIS_nfts_W
            End Get
        End Property
        Public ReadOnly Property PorcPIS_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PorcPIS_nfts_W Is Nothing Then
                    ' Like every getter here, this one hands back whatever the tear-off returned.
                    ' Any default state of the parameter, such as its operator or value, comes
                    ' from the tear-off and not from this class.
                    _PorcPIS_nfts_W = TearOff.PorcPIS_nfts
                End If
                Return _PorcPIS_nfts_W
            End Get
        End Property
        Public ReadOnly Property OrigemBaseCalcPIS_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _OrigemBaseCalcPIS_nfts_W Is Nothing Then
                    _OrigemBaseCalcPIS_nfts_W = TearOff.OrigemBaseCalcPIS_nfts
                End If
                Return _OrigemBaseCalcPIS_nfts_W
            End Get
        End Property
        Public ReadOnly Property ValPIS_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValPIS_nfts_W Is Nothing Then
                    ' The getter reads the backing field twice, once to test and once to return.
                    ' The value returned is the one just assigned, or the one cached on an earlier
                    ' read.
                    _ValPIS_nfts_W = TearOff.ValPIS_nfts
                End If
                Return _ValPIS_nfts_W
            End Get
        End Property
        Public ReadOnly Property DeduzirNfPIS_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DeduzirNfPIS_nfts_W Is Nothing Then
                    ' Callers that chain a condition onto this result must check for Nothing,
                    ' because the getter passes a Nothing from the tear-off straight through
                    ' without storing it.
                    _DeduzirNfPIS_nfts_W = TearOff.DeduzirNfPIS_nfts
                End If
                Return _DeduzirNfPIS_nfts_W
            End Get
        End Property
        ''' <summary>
        ''' The COFINS group runs from here to DeduzirNfCOFINS_nfts, with the same per-column
        ''' first-read caching.
        ''' </summary>
        Public ReadOnly Property PorcBaseCalculoCOFINS_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PorcBaseCalculoCOFINS_nfts_W Is Nothing Then
                    ' COFINS also has a second base value, ValBaseCofinsDebito_nfts near the end.
                    ' That column is held in its own field and is not tied to this group.
                    _PorcBaseCalculoCOFINS_nfts_W = TearOff.PorcBaseCalculoCOFINS_nfts
                End If
                Return _PorcBaseCalculoCOFINS_nfts_W
            End Get
        End Property
        Public ReadOnly Property ValBaseCalculoCOFINS_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValBaseCalculoCOFINS_nfts_W Is Nothing Then
                    _ValBaseCalculoCOFINS_nfts_W = TearOff.ValBaseCalculoCOFINS_nfts
                End If
                Return _ValBaseCalculoCOFINS_nfts_W
            End Get
        End Property
        Public ReadOnly Property PorcCOFINS_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PorcCOFINS_nfts_W Is Nothing Then
                    ' Reading the percentage does not populate the COFINS value or deduction
                    ' fields. Only the field named in this getter changes.
                    _PorcCOFINS_nfts_W = TearOff.PorcCOFINS_nfts
                End If
                Return _PorcCOFINS_nfts_W
            End Get
        End Property
        Public ReadOnly Property OrigemBaseCalcCOFINS_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _OrigemBaseCalcCOFINS_nfts_W Is Nothing Then
                    _OrigemBaseCalcCOFINS_nfts_W = TearOff.OrigemBaseCalcCOFINS_nfts
                End If
                Return _OrigemBaseCalcCOFINS_nfts_W
            End Get
        End Property
        Public ReadOnly Property ValCOFINS_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValCOFINS_nfts_W Is Nothing Then
                    ' Worked count: reading all six COFINS properties once each fills six fields
                    ' and makes six tear-off calls. Reading them all again makes no further calls.
                    _ValCOFINS_nfts_W = TearOff.ValCOFINS_nfts
                End If
                Return _ValCOFINS_nfts_W
            End Get
        End Property
        Public ReadOnly Property DeduzirNfCOFINS_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DeduzirNfCOFINS_nfts_W Is Nothing Then
                    _DeduzirNfCOFINS_nfts_W = TearOff.DeduzirNfCOFINS_nfts
                End If
                Return _DeduzirNfCOFINS_nfts_W
            End Get
        End Property
        ''' <summary>
        ''' The CSSL group runs from here to DeduzirNfCSSL_nfts, with the same per-column
        ''' first-read caching.
        ''' </summary>
        Public ReadOnly Property PorcBaseCalculoCSSL_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PorcBaseCalculoCSSL_nfts_W Is Nothing Then
                    ' The CSSL group uses the same six-column layout. Its tax code column is read
                    ' through CodImpostoCSSL_nfts further down, not through any property in this
                    ' group.
                    _PorcBaseCalculoCSSL_nfts_W = TearOff.PorcBaseCalculoCSSL_nfts
                End If
                Return _PorcBaseCalculoCSSL_nfts_W
            End Get
        End Property
        Public ReadOnly Property ValBaseCalculoCSSL_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValBaseCalculoCSSL_nfts_W Is Nothing Then
                    _ValBaseCalculoCSSL_nfts_W = TearOff.ValBaseCalculoCSSL_nfts
                End If
                Return _ValBaseCalculoCSSL_nfts_W
            End Get
        End Property
        Public ReadOnly Property PorcCSSL_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PorcCSSL_nfts_W Is Nothing Then
                    ' OrigemBaseCalcCSSL_nfts follows the same rule as the other origin columns:
                    ' fetch once, store, and return the stored reference.
                    _PorcCSSL_nfts_W = TearOff.PorcCSSL_nfts
                End If
                Return _PorcCSSL_nfts_W
            End Get
        End Property
        Public ReadOnly Property OrigemBaseCalcCSSL_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _OrigemBaseCalcCSSL_nfts_W Is Nothing Then
                    _OrigemBaseCalcCSSL_nfts_W = TearOff.OrigemBaseCalcCSSL_nfts
                End If
                Return _OrigemBaseCalcCSSL_nfts_W
            End Get
        End Property
        Public ReadOnly Property ValCSSL_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValCSSL_nfts_W Is Nothing Then
                    ' The value column is cached separately from the base value, so setting a
                    ' range on ValCSSL_nfts leaves ValBaseCalculoCSSL_nfts untouched.
                    _ValCSSL_nfts_W = TearOff.ValCSSL_nfts
                End If
                Return _ValCSSL_nfts_W
            End Get
        End Property
        Public ReadOnly Property DeduzirNfCSSL_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DeduzirNfCSSL_nfts_W Is Nothing Then
                    _DeduzirNfCSSL_nfts_W = TearOff.DeduzirNfCSSL_nfts
                End If
                Return _DeduzirNfCSSL_nfts_W
            End Get
        End Property
        ''' <summary>
        ''' The INSS group runs from here to DeduzirNfINSS_nfts, with the same per-column
        ''' first-read caching.
        ''' </summary>
        Public ReadOnly Property PorcBaseCalculoINSS_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PorcBaseCalculoINSS_nfts_W Is Nothing Then
                    ' INSS is the last tax with the full six-column group. The columns after it
                    ' stand alone and do not belong to any of these groups.
                    _PorcBaseCalculoINSS_nfts_W = TearOff.PorcBaseCalculoINSS_nfts
                End If
                Return _PorcBaseCalculoINSS_nfts_W
            End Get
        End Property
        Public ReadOnly Property ValBaseCalculoINSS_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValBaseCalculoINSS_nfts_W Is Nothing Then
                    _ValBaseCalculoINSS_nfts_W = TearOff.ValBaseCalculoINSS_nfts
                End If
                Return _ValBaseCalculoINSS_nfts_W
            End Get
        End Property
        Public ReadOnly Property PorcINSS_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _PorcINSS_nfts_W Is Nothing Then
                    ' The INSS origin parameter is independent of the other five origin
                    ' parameters, even though all six come from the same tear-off instance.
                    _PorcINSS_nfts_W = TearOff.PorcINSS_nfts
                End If
                Return _PorcINSS_nfts_W
            End Get
        End Property
        Public ReadOnly Property OrigemBaseCalcINSS_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _OrigemBaseCalcINSS_nfts_W Is Nothing Then
                    _OrigemBaseCalcINSS_nfts_W = TearOff.OrigemBaseCalcINSS_nfts
                End If
                Return _OrigemBaseCalcINSS_nfts_W
            End Get
        End Property
        Public ReadOnly Property ValINSS_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValINSS_nfts_W Is Nothing Then
                    _ValINSS_nfts_W = TearOff.ValINSS_nfts
                End If
                Return _ValINSS_nfts_W
            End Get
        End Property
        Public ReadOnly Property DeduzirNfINSS_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DeduzirNfINSS_nfts_W Is Nothing Then
                    ' This is the last getter in the repeated tax groups. The benefit, discount
                    ' and tax code columns that follow use the same caching but are not grouped by
                    ' tax.
                    _DeduzirNfINSS_nfts_W = TearOff.DeduzirNfINSS_nfts
                End If
                Return _DeduzirNfINSS_nfts_W
            End Get
        End Property
        ''' <summary>
        ''' The remaining properties each wrap one column in the same cached way. Their order
        ''' here has no effect on how parameters are created.
        ''' </summary>
        Public ReadOnly Property ValBenSociais_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValBenSociais_nfts_W Is Nothing Then
                    ' ValBenSociais_nfts is a standalone value column with its own field. Reading
                    ' it does not create parameters for any tax group.
                    _ValBenSociais_nfts_W = TearOff.ValBenSociais_nfts
                End If
                Return _ValBenSociais_nfts_W
            End Get
        End Property
        Public ReadOnly Property ValDesconto_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValDesconto_nfts_W Is Nothing Then
                    ' The discount value and the IncideDescTotServ_nfts column are fetched
                    ' separately. Reading one leaves the other's backing field at Nothing.
                    _ValDesconto_nfts_W = TearOff.ValDesconto_nfts
                End If
                Return _ValDesconto_nfts_W
            End Get
        End Property
        Public ReadOnly Property IncideDescTotServ_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _IncideDescTotServ_nfts_W Is Nothing Then
                    ' Whatever kind of value this column holds, the getter treats it like every
                    ' other column: one fetch from the tear-off, then the cached reference.
                    _IncideDescTotServ_nfts_W = TearOff.IncideDescTotServ_nfts
                End If
                Return _IncideDescTotServ_nfts_W
            End Get
        End Property
        ''' <summary>
        ''' The CodImposto properties follow the same first-read caching. Each keeps its own
        ''' parameter, separate from the matching tax's value and percentage columns.
        ''' </summary>
        Public ReadOnly Property CodImpostoIRRF_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodImpostoIRRF_nfts_W Is Nothing Then
                    ' The six CodImposto getters run IRRF, PIS, COFINS, CSSL, INSS, ISS, which
                    ' differs from the order of the tax groups above. The order has no effect,
                    ' because each getter touches only its own field.
                    _CodImpostoIRRF_nfts_W = TearOff.CodImpostoIRRF_nfts
                End If
                Return _CodImpostoIRRF_nfts_W
            End Get
        End Property
        Public ReadOnly Property CodImpostoPIS_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodImpostoPIS_nfts_W Is Nothing Then
                    _CodImpostoPIS_nfts_W = TearOff.CodImpostoPIS_nfts
                End If
                Return _CodImpostoPIS_nfts_W
            End Get
        End Property
        Public ReadOnly Property CodImpostoCOFINS_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodImpostoCOFINS_nfts_W Is Nothing Then
                    ' Filtering on the COFINS tax code goes through this parameter only. The
                    ' COFINS value and percentage parameters above are not affected.
                    _CodImpostoCOFINS_nfts_W = TearOff.CodImpostoCOFINS_nfts
                End If
                Return _CodImpostoCOFINS_nfts_W
            End Get
        End Property
        Public ReadOnly Property CodImpostoCSSL_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodImpostoCSSL_nfts_W Is Nothing Then
                    _CodImpostoCSSL_nfts_W = TearOff.CodImpostoCSSL_nfts
                End If
                Return _CodImpostoCSSL_nfts_W
            End Get
        End Property
        Public ReadOnly Property CodImpostoINSS_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodImpostoINSS_nfts_W Is Nothing Then
                    _CodImpostoINSS_nfts_W = TearOff.CodImpostoINSS_nfts
                End If
                Return _CodImpostoINSS_nfts_W
            End Get
        End Property
        Public ReadOnly Property CodImpostoISS_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodImpostoISS_nfts_W Is Nothing Then
                    ' ISS is the only tax whose CodImposto getter comes last here. It is still
                    ' cached in its own field, apart from ISSNota_nfts and ValISS_nfts.
                    _CodImpostoISS_nfts_W = TearOff.CodImpostoISS_nfts
                End If
                Return _CodImpostoISS_nfts_W
            End Get
        End Property
        Public ReadOnly Property ValParcDeduzirIRRF_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValParcDeduzirIRRF_nfts_W Is Nothing Then
                    ' This IRRF column sits apart from the IRRF group but has its own field, so it
                    ' does not share the parameter returned by DeduzirNfIRRF_nfts.
                    _ValParcDeduzirIRRF_nfts_W = TearOff.ValParcDeduzirIRRF_nfts
                End If
                Return _ValParcDeduzirIRRF_nfts_W
            End Get
        End Property
        Public ReadOnly Property ValBasePisDebito_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValBasePisDebito_nfts_W Is Nothing Then
                    ' The debit base for PIS is cached apart from ValBaseCalculoPIS_nfts, so the
                    ' two base values can be filtered independently.
                    _ValBasePisDebito_nfts_W = TearOff.ValBasePisDebito_nfts
                End If
                Return _ValBasePisDebito_nfts_W
            End Get
        End Property
        Public ReadOnly Property ValPisDebito_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValPisDebito_nfts_W Is Nothing Then
                    _ValPisDebito_nfts_W = TearOff.ValPisDebito_nfts
                End If
                Return _ValPisDebito_nfts_W
            End Get
        End Property
        Public ReadOnly Property ValBaseCofinsDebito_nfts() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValBaseCofinsDebito_nfts_W Is Nothing Then
                    ' This is the last column getter in the class. The COFINS debit base keeps its
                    ' own parameter, separate from ValBaseCalculoCOFINS_nfts.
                    _ValBaseCofinsDebito_nfts_W = TearOff.ValBaseCofinsDebito_nfts
                End If
                Return _ValBaseCofinsDebito_nfts_W
            End Get
        End Property

        ''' <summary>
        ''' Every backing field starts as Nothing. A field stays Nothing until its property is
        ''' first read, so a column that is never touched never gets a parameter object. Because
        ''' the class is partial, these Private fields are visible to every part of WhereClause,
        ''' not only to the properties above.
        ''' </summary>
        Private _Empresa_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        ''' <summary>
        ''' Each field name is the property name with a leading underscore and a trailing _W. That
        ''' naming is the only link between a getter and its cache, so a getter's test and
        ''' assignment must both name the same field.
        ''' </summary>
        Private _NumNf_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValTotServ_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ISSNota_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PorcBaseCalculoISS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValBaseCalculoISS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PorcISS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _OrigemBaseCalcISS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValISS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        ''' <summary>
        ''' The fields follow the same group order as the getters. Keeping the ISS fields together
        ''' here makes it easier to check that every ISS getter has a matching field.
        ''' </summary>
        Private _DeduzirNfISS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PorcBaseCalculoIRRF_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValBaseCalculoIRRF_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PorcIRRF_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _OrigemBaseCalcIRRF_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValIRRF_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DeduzirNfIRRF_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PorcBaseCalculoPIS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValBaseCalculoPIS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PorcPIS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _OrigemBaseCalcPIS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValPIS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DeduzirNfPIS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PorcBaseCalculoCOFINS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValBaseCalculoCOFINS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PorcCOFINS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _OrigemBaseCalcCOFINS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValCOFINS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DeduzirNfCOFINS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PorcBaseCalculoCSSL_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValBaseCalculoCSSL_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PorcCSSL_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _OrigemBaseCalcCSSL_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValCSSL_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DeduzirNfCSSL_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PorcBaseCalculoINSS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValBaseCalculoINSS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PorcINSS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _OrigemBaseCalcINSS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValINSS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DeduzirNfINSS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValBenSociais_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValDesconto_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _IncideDescTotServ_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodImpostoIRRF_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodImpostoPIS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodImpostoCOFINS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodImpostoCSSL_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodImpostoINSS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodImpostoISS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValParcDeduzirIRRF_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValBasePisDebito_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValPisDebito_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValBaseCofinsDebito_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        ''' <summary>
        ''' From here on, the fields hold the debit, retained ISS, NumCimp and CBS/IBS columns in
        ''' the same Nothing-until-fetched state. Any getter that fills one must keep the
        ''' test-then-assign shape used above, so that only one parameter object is kept per column.
        ''' </summary>
        Private _ValCofinsDebito_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PorcISSRetido_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValISSRetido_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumCimpISS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumCimpIRRF_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumCimpPIS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumCimpCOFINS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumCimpCSLL_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumCimpINSS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        ''' <summary>
        ''' The CBS and IBS fields come in pairs, a nominal Porc field and an Efetiva field each for
        ''' CBS, IBS UF and IBS Municipio. Each member of a pair is cached separately, so a filter
        ''' on the effective rate is not a filter on the nominal one.
        ''' </summary>
        Private _PorcCBS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PorcCBSEfetiva_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PorcIBSUF_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PorcIBSUFEfetiva_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PorcIBSMunicipio_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PorcIBSMunicipioEfetiva_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        ''' <summary>
        ''' The shared CBS/IBS base value is a single field, while the CBS, IBS UF and IBS Municipio
        ''' values below each have their own. A filter on the base therefore does not constrain any
        ''' of the three values.
        ''' </summary>
        Private _ValBaseCBSIBS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValCBS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValIBSUF_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ValIBSMunicipio_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        ''' <summary>
        ''' The two reduction-percentage fields are the last column caches. Adding a column means
        ''' adding its field here as well as its getter, with the same underscore and _W naming.
        ''' </summary>
        Private _PorcentReducaoCBS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _PorcentReducaoIBS_nfts_W As Talledex.UAU.DAL.WhereParameter = Nothing

        ''' <summary>
        ''' The entity is kept for the whole life of the WhereClause. It is set once by the
        ''' constructor, and nothing shown here reassigns it.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        ''' <summary>
        ''' This field stays Nothing until the TearOff property is first read, and from then on
        ''' it holds one instance for the life of this WhereClause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

    End Class


End Class
