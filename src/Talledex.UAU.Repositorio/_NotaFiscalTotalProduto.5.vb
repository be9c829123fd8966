' Builds equality filters for the entity's query, one column at a time, and lets callers clear
' them all at once. WhereClause is the entry point. Each of its getters reads the matching
' property of TearOff only once, keeps the returned WhereParameter in a _W field and hands back
' that same object on later reads. The TearOffWhereParameter getters create each parameter with
' the Equal operand and add it to the query under the entity's QuerySource. WhereClauseReset
' clears every cached field and then flushes the query's where parameters, so the next getter read
' starts a fresh filter. The state both classes share is the clause's _entity and its Query.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _NotaFiscalTotalProduto
	Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

        ''' <summary>
        ''' Each column's filter is created on first read and kept in its _W field. Later reads hand
        ''' back that same parameter, so a filter is registered with the query once per column, not
        ''' once per read. The other getters below follow the same pattern.
        ''' </summary>
        Public ReadOnly Property ValTotProd_nftp() As WhereParameter
            Get
                ' Nothing means the filter has not been asked for since construction or since the
                ' last WhereClauseReset. Only then is TearOff read, which creates a new parameter.
                If _ValTotProd_nftp_W Is Nothing Then
                    ' The value cached here is whatever the TearOff property returns. In
                    ' TearOffWhereParameter, that getter also adds the parameter to the entity's
                    ' query.
                    _ValTotProd_nftp_W = TearOff.ValTotProd_nftp
                End If
                ' WhereParameter is a reference type, since it is tested with Is Nothing. The
                ' caller therefore gets the very object that was registered with the query.
                ' Anything set on it through one read shows up on every later read until
                ' WhereClauseReset clears the field.
                Return _ValTotProd_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValBaseIcms_nftp() As WhereParameter
            Get
                ' Only the field is tested here, and no other state is checked. Two reads of
                ' ValBaseIcms_nftp before a reset register one parameter, and one more read after
                ' a reset registers exactly one more.
                If _ValBaseIcms_nftp_W Is Nothing Then
                    _ValBaseIcms_nftp_W = TearOff.ValBaseIcms_nftp
                End If
                ' This can return Nothing only if TearOff.ValBaseIcms_nftp itself returned
                ' Nothing. In that case the field stays Nothing, so the next read calls TearOff
                ' again and may register a second parameter.
                Return _ValBaseIcms_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValIcms_nftp() As WhereParameter
            Get
                ' ValIcms_nftp has its own field, separate from ValBaseIcms_nftp. Reading one of
                ' the two never registers or clears a filter on the other; only WhereClauseReset
                ' clears both together.
                If _ValIcms_nftp_W Is Nothing Then
                    _ValIcms_nftp_W = TearOff.ValIcms_nftp
                End If
                Return _ValIcms_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValBaseIcmsSub_nftp() As WhereParameter
            Get
                ' ValBaseIcmsSub_nftp and ValIcmsSub_nftp follow the same cache-then-return steps.
                ' The field named here must be the same one WhereClauseReset sets to Nothing, or
                ' this filter would keep its old parameter after a reset.
                If _ValBaseIcmsSub_nftp_W Is Nothing Then
                    _ValBaseIcmsSub_nftp_W = TearOff.ValBaseIcmsSub_nftp
                End If
                Return _ValBaseIcmsSub_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValIcmsSub_nftp() As WhereParameter
            Get
                ' The cached value comes from TearOff.ValIcmsSub_nftp, not from
                ' TearOff.ValIcms_nftp. Copying a getter and changing only one of the two names
                ' would cache a filter on the wrong column.
                If _ValIcmsSub_nftp_W Is Nothing Then
                    _ValIcmsSub_nftp_W = TearOff.ValIcmsSub_nftp
                End If
                Return _ValIcmsSub_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValFrete_nftp() As WhereParameter
            Get
                ' The cache covers only this getter. Reading ValFrete_nftp here and also reading
                ' the TearOff property of the same name directly would add two Frete filters to
                ' the query.
                If _ValFrete_nftp_W Is Nothing Then
                    _ValFrete_nftp_W = TearOff.ValFrete_nftp
                End If
                Return _ValFrete_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValSeguro_nftp() As WhereParameter
            Get
                ' ValSeguro_nftp is cached in its own field. Its first read adds one parameter,
                ' and later reads return that parameter without touching the query.
                If _ValSeguro_nftp_W Is Nothing Then
                    _ValSeguro_nftp_W = TearOff.ValSeguro_nftp
                End If
                Return _ValSeguro_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValDespAcess_nftp() As WhereParameter
            Get
                ' This getter sets no value on the parameter and takes no argument. The value
                ' source is the Parameters.ValDespAcess_nftp entry passed in by the TearOff
                ' getter, so this getter only controls how often the column is registered.
                If _ValDespAcess_nftp_W Is Nothing Then
                    _ValDespAcess_nftp_W = TearOff.ValDespAcess_nftp
                End If
                Return _ValDespAcess_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValIpi_nftp() As WhereParameter
            Get
                ' A caller that wants a fresh ValIpi_nftp filter within one lookup cannot get it
                ' from this getter. Only WhereClauseReset makes the next read create a new
                ' parameter, and it drops every other filter too.
                If _ValIpi_nftp_W Is Nothing Then
                    _ValIpi_nftp_W = TearOff.ValIpi_nftp
                End If
                Return _ValIpi_nftp_W
            End Get
        End Property

        Public ReadOnly Property SomaTotNFIcmsSub_nftp() As WhereParameter
            Get
                ' VB identifiers ignore case, so this getter, its field and the reset line would
                ' compile the same with Nf instead of NF. Only the column string in the TearOff
                ' getter is passed on exactly as written.
                If _SomaTotNFIcmsSub_nftp_W Is Nothing Then
                    _SomaTotNFIcmsSub_nftp_W = TearOff.SomaTotNFIcmsSub_nftp
                End If
                Return _SomaTotNFIcmsSub_nftp_W
            End Get
        End Property

        Public ReadOnly Property IncideIcmsFrete_nftp() As WhereParameter
            Get
                ' Each Incide and SomaTot column gets its own parameter. Reading
                ' IncideIcmsFrete_nftp and SomaTotNfFrete_nftp together registers two separate
                ' Equal filters, one per column.
                If _IncideIcmsFrete_nftp_W Is Nothing Then
                    _IncideIcmsFrete_nftp_W = TearOff.IncideIcmsFrete_nftp
                End If
                Return _IncideIcmsFrete_nftp_W
            End Get
        End Property

        Public ReadOnly Property SomaTotNfFrete_nftp() As WhereParameter
            Get
                ' SomaTotNfFrete_nftp follows the same rule as the other getters. Its field is
                ' cleared in WhereClauseReset, so its filter does not outlive a reset.
                If _SomaTotNfFrete_nftp_W Is Nothing Then
                    _SomaTotNfFrete_nftp_W = TearOff.SomaTotNfFrete_nftp
                End If
                Return _SomaTotNfFrete_nftp_W
            End Get
        End Property

        Public ReadOnly Property IncideIcmsSeguro_nftp() As WhereParameter
            Get
                If _IncideIcmsSeguro_nftp_W Is Nothing Then
                    _IncideIcmsSeguro_nftp_W = TearOff.IncideIcmsSeguro_nftp
                End If
                Return _IncideIcmsSeguro_nftp_W
            End Get
        End Property

        Public ReadOnly Property SomaTotNfSeguro_nftp() As WhereParameter
            Get
                ' For the Seguro pair, as for Frete and DespAcess, the Incide and SomaTot columns
                ' are separate entries. Filtering on one of them never adds the other.
                If _SomaTotNfSeguro_nftp_W Is Nothing Then
                    _SomaTotNfSeguro_nftp_W = TearOff.SomaTotNfSeguro_nftp
                End If
                Return _SomaTotNfSeguro_nftp_W
            End Get
        End Property

        Public ReadOnly Property IncideIcmsDespAcess_nftp() As WhereParameter
            Get
                If _IncideIcmsDespAcess_nftp_W Is Nothing Then
                    _IncideIcmsDespAcess_nftp_W = TearOff.IncideIcmsDespAcess_nftp
                End If
                Return _IncideIcmsDespAcess_nftp_W
            End Get
        End Property

        Public ReadOnly Property SomaTotNfDespAcess_nftp() As WhereParameter
            Get
                ' The SomaTotNfDespAcess_nftp filter is registered only on the first read. Reading
                ' it again inside a loop does not grow the query.
                If _SomaTotNfDespAcess_nftp_W Is Nothing Then
                    _SomaTotNfDespAcess_nftp_W = TearOff.SomaTotNfDespAcess_nftp
                End If
                Return _SomaTotNfDespAcess_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValDesconto_nftp() As WhereParameter
            Get
                ' ValDesconto_nftp sits between the Icms columns and the IPI base. Its order among
                ' the getters has no effect on the order in which filters reach the query; that
                ' order is set by the order of first reads.
                If _ValDesconto_nftp_W Is Nothing Then
                    _ValDesconto_nftp_W = TearOff.ValDesconto_nftp
                End If
                Return _ValDesconto_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValBaseIPI_nftp() As WhereParameter
            Get
                ' The upper-case IPI in ValBaseIPI_nftp differs from ValIpi_nftp above. The two
                ' names are still distinct identifiers, because the words before the last letters
                ' differ, and they have separate fields.
                If _ValBaseIPI_nftp_W Is Nothing Then
                    _ValBaseIPI_nftp_W = TearOff.ValBaseIPI_nftp
                End If
                Return _ValBaseIPI_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValBasePisDebito_nftp() As WhereParameter
            Get
                ' The PIS base and amount columns each get their own field. A filter on the base
                ' does not imply one on the amount.
                If _ValBasePisDebito_nftp_W Is Nothing Then
                    _ValBasePisDebito_nftp_W = TearOff.ValBasePisDebito_nftp
                End If
                Return _ValBasePisDebito_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValPisDebito_nftp() As WhereParameter
            Get
                If _ValPisDebito_nftp_W Is Nothing Then
                    _ValPisDebito_nftp_W = TearOff.ValPisDebito_nftp
                End If
                Return _ValPisDebito_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValBaseCofinsDebito_nftp() As WhereParameter
            Get
                ' The COFINS base and amount columns work like the PIS pair above, with two
                ' fields, two parameters and two reset lines.
                If _ValBaseCofinsDebito_nftp_W Is Nothing Then
                    _ValBaseCofinsDebito_nftp_W = TearOff.ValBaseCofinsDebito_nftp
                End If
                Return _ValBaseCofinsDebito_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValCofinsDebito_nftp() As WhereParameter
            Get
                If _ValCofinsDebito_nftp_W Is Nothing Then
                    _ValCofinsDebito_nftp_W = TearOff.ValCofinsDebito_nftp
                End If
                Return _ValCofinsDebito_nftp_W
            End Get
        End Property

        Public ReadOnly Property IncideIPIFrete_nftp() As WhereParameter
            Get
                ' IncideIPIFrete_nftp is a different column from IncideIcmsFrete_nftp. Both can be
                ' cached at once without interfering.
                If _IncideIPIFrete_nftp_W Is Nothing Then
                    _IncideIPIFrete_nftp_W = TearOff.IncideIPIFrete_nftp
                End If
                Return _IncideIPIFrete_nftp_W
            End Get
        End Property

        Public ReadOnly Property IncideIPISeguro_nftp() As WhereParameter
            Get
                If _IncideIPISeguro_nftp_W Is Nothing Then
                    _IncideIPISeguro_nftp_W = TearOff.IncideIPISeguro_nftp
                End If
                Return _IncideIPISeguro_nftp_W
            End Get
        End Property

        Public ReadOnly Property IncideIPIDespAcess_nftp() As WhereParameter
            Get
                If _IncideIPIDespAcess_nftp_W Is Nothing Then
                    _IncideIPIDespAcess_nftp_W = TearOff.IncideIPIDespAcess_nftp
                End If
                Return _IncideIPIDespAcess_nftp_W
            End Get
        End Property

        Public ReadOnly Property IncideIPIDesconto_nftp() As WhereParameter
            Get
                ' IncideIPIDesconto_nftp has no matching ValDesconto flag among the Icms getters.
                ' It is cached on its own like the rest.
                If _IncideIPIDesconto_nftp_W Is Nothing Then
                    _IncideIPIDesconto_nftp_W = TearOff.IncideIPIDesconto_nftp
                End If
                Return _IncideIPIDesconto_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValICMSUFDest_nftp() As WhereParameter
            Get
                ' ValICMSUFDest_nftp is cached in the usual way. Its field is cleared in
                ' WhereClauseReset alongside the other ICMS value columns.
                If _ValICMSUFDest_nftp_W Is Nothing Then
                    _ValICMSUFDest_nftp_W = TearOff.ValICMSUFDest_nftp
                End If
                Return _ValICMSUFDest_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValICMSDiferido_nftp() As WhereParameter
            Get
                If _ValICMSDiferido_nftp_W Is Nothing Then
                    _ValICMSDiferido_nftp_W = TearOff.ValICMSDiferido_nftp
                End If
                Return _ValICMSDiferido_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValCMSDesonerado_nftp() As WhereParameter
            Get
                ' The field, the TearOff property and the column string all use
                ' ValCMSDesonerado_nftp as spelled. Renaming any one of them alone would break the
                ' link to the others.
                If _ValCMSDesonerado_nftp_W Is Nothing Then
                    _ValCMSDesonerado_nftp_W = TearOff.ValCMSDesonerado_nftp
                End If
                Return _ValCMSDesonerado_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValBaseCBSIBS_nftp() As WhereParameter
            Get
                ' ValBaseCBSIBS_nftp and the three getters after it follow the same pattern. Each
                ' needs its own reset line to be cleared.
                If _ValBaseCBSIBS_nftp_W Is Nothing Then
                    _ValBaseCBSIBS_nftp_W = TearOff.ValBaseCBSIBS_nftp
                End If
                Return _ValBaseCBSIBS_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValCBS_nftp() As WhereParameter
            Get
                If _ValCBS_nftp_W Is Nothing Then
                    _ValCBS_nftp_W = TearOff.ValCBS_nftp
                End If
                Return _ValCBS_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValIBSUF_nftp() As WhereParameter
            Get
                If _ValIBSUF_nftp_W Is Nothing Then
                    _ValIBSUF_nftp_W = TearOff.ValIBSUF_nftp
                End If
                Return _ValIBSUF_nftp_W
            End Get
        End Property

        Public ReadOnly Property ValIBSMunicipio_nftp() As WhereParameter
            Get
                ' This is the last cached getter. A new column needs a getter like this one, a
                ' TearOff getter with a matching column string and Parameters entry, and a line in
                ' WhereClauseReset.
                If _ValIBSMunicipio_nftp_W Is Nothing Then
                    _ValIBSMunicipio_nftp_W = TearOff.ValIBSMunicipio_nftp
                End If
                Return _ValIBSMunicipio_nftp_W
            End Get
        End Property

        ''' <summary>
        ''' Returns the clause to its starting state so no filter from an earlier lookup carries
        ''' over. Both halves are needed. Clearing the fields alone would leave the old parameters
        ''' in the query. Flushing the query alone would leave the getters returning parameters the
        ''' query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

			' Every _W field of this clause must be set to Nothing here. A field left out would
			' keep returning its parameter from before the reset and would never register a new
			' one.
			_Empresa_nftp_W = Nothing
			' The lines for Empresa_nftp and NumNf_nftp clear cached filters on those columns as
			' well, so a reset drops every filter and not only the value columns.
			_NumNf_nftp_W = Nothing
			' The order of these assignments has no effect. Each one only sets an independent
			' field to Nothing, and none of them touches the query.
			_ValTotProd_nftp_W = Nothing
			_ValBaseIcms_nftp_W = Nothing
			_ValIcms_nftp_W = Nothing
			_ValBaseIcmsSub_nftp_W = Nothing
			_ValIcmsSub_nftp_W = Nothing
			_ValFrete_nftp_W = Nothing
			_ValSeguro_nftp_W = Nothing
			_ValDespAcess_nftp_W = Nothing
			_ValIpi_nftp_W = Nothing
			_SomaTotNFIcmsSub_nftp_W = Nothing
			_IncideIcmsFrete_nftp_W = Nothing
			_SomaTotNfFrete_nftp_W = Nothing
			_IncideIcmsSeguro_nftp_W = Nothing
			_SomaTotNfSeguro_nftp_W = Nothing
			_IncideIcmsDespAcess_nftp_W = Nothing
			_SomaTotNfDespAcess_nftp_W = Nothing
			' Clearing a field does not remove its parameter from the query. The removal happens
			' only in the flush at the end of this method.
			_ValDesconto_nftp_W = Nothing
			_ValBaseIPI_nftp_W = Nothing
			_ValBasePisDebito_nftp_W = Nothing
			_ValPisDebito_nftp_W = Nothing
			_ValBaseCofinsDebito_nftp_W = Nothing
			_ValCofinsDebito_nftp_W = Nothing
			_IncideIPIFrete_nftp_W = Nothing
			_IncideIPISeguro_nftp_W = Nothing
			_IncideIPIDespAcess_nftp_W = Nothing
			_IncideIPIDesconto_nftp_W = Nothing
			_ValICMSUFDest_nftp_W = Nothing
			_ValICMSDiferido_nftp_W = Nothing
			_ValCMSDesonerado_nftp_W = Nothing
			_ValBaseCBSIBS_nftp_W = Nothing
			_ValCBS_nftp_W = Nothing
			_ValIBSUF_nftp_W = Nothing
			' Once this last field is cleared, no getter holds a parameter. The query still holds
			' the old ones until the flush that follows runs.
			_ValIBSMunicipio_nftp_W = Nothing

            ' This runs after the fields are cleared. Once both steps are done, the next read of
            ' any getter above creates and registers a new parameter through TearOff.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Keeps this nested class out of COM type export.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The clause is stored so every getter can reach the query through clause._entity.
            ''' That entity must be set before any getter is read.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                ' Every getter in this class dereferences _clause._entity. A Nothing clause, or a
                ' clause whose entity is not yet set, makes the first getter read fail. Sharing
                ' the clause means these parameters go into the same query that WhereClauseReset
                ' flushes.
                Me._clause = clause
            End Sub

		''' <summary>
		''' Every read builds a new WhereParameter and adds it to the query, with no caching.
		''' Reading the same property twice adds two parameters for that column. WhereClause caches
		''' the result in its _W fields so that its own getters add each column once.
		''' </summary>
		Public ReadOnly Property Empresa_nftp() As WhereParameter
			Get
				' New parameters start with the Equal operand. The first argument names the
				' column, and the second is the matching entry in Parameters. All the getters
				' below follow this pattern and must keep the two in step, or the filter will
				' point at a different column than its name says.
				Dim where As WhereParameter = New WhereParameter("Empresa_nftp", Parameters.Empresa_nftp, WhereParameter.Operand.Equal)
				' The parameter is added under the entity's QuerySource, so the filter applies to
				' the source that entity queries.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				' The object returned is the same one just added to the query. A caller that sets
				' its value afterward changes the registered filter itself.
				Return where
			End Get
		End Property

		Public ReadOnly Property NumNf_nftp() As WhereParameter
			Get
				' The column string and the Parameters entry share one name here. A mismatch would
				' not fail at compile time, because the string is never checked against
				' Parameters.
				Dim where As WhereParameter = New WhereParameter("NumNf_nftp", Parameters.NumNf_nftp, WhereParameter.Operand.Equal)
				' Nothing checks whether the query already holds a NumNf_nftp filter. Each read
				' adds another entry.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTotProd_nftp() As WhereParameter
			Get
				' The cached ValTotProd_nftp getter in WhereClause calls this property only while
				' its field is Nothing. That is how the duplicate adds described above are avoided
				' there.
				Dim where As WhereParameter = New WhereParameter("ValTotProd_nftp", Parameters.ValTotProd_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValBaseIcms_nftp() As WhereParameter
			Get
				' ValBaseIcms_nftp is built the same way, with the column string first, the
				' Parameters entry second and Equal as the operand.
				Dim where As WhereParameter = New WhereParameter("ValBaseIcms_nftp", Parameters.ValBaseIcms_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValIcms_nftp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValIcms_nftp", Parameters.ValIcms_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValBaseIcmsSub_nftp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValBaseIcmsSub_nftp", Parameters.ValBaseIcmsSub_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValIcmsSub_nftp() As WhereParameter
			Get
				' The column string, the Parameters member and the property name must all say
				' ValIcmsSub_nftp. Copying from ValIcms_nftp and missing one of them would filter
				' a different column.
				Dim where As WhereParameter = New WhereParameter("ValIcmsSub_nftp", Parameters.ValIcmsSub_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValFrete_nftp() As WhereParameter
			Get
				' The Equal operand is fixed when the parameter is created. This getter offers no
				' way to choose another operand.
				Dim where As WhereParameter = New WhereParameter("ValFrete_nftp", Parameters.ValFrete_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValSeguro_nftp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValSeguro_nftp", Parameters.ValSeguro_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValDespAcess_nftp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValDespAcess_nftp", Parameters.ValDespAcess_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValIpi_nftp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValIpi_nftp", Parameters.ValIpi_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property SomaTotNFIcmsSub_nftp() As WhereParameter
			Get
				' VB ignores case in Parameters.SomaTotNFIcmsSub_nftp, but the first argument is a
				' string. It is passed on with the upper-case NF exactly as written.
				Dim where As WhereParameter = New WhereParameter("SomaTotNFIcmsSub_nftp", Parameters.SomaTotNFIcmsSub_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IncideIcmsFrete_nftp() As WhereParameter
			Get
				' IncideIcmsFrete_nftp is added under the current QuerySource just like the value
				' columns. The flag columns are treated no differently here.
				Dim where As WhereParameter = New WhereParameter("IncideIcmsFrete_nftp", Parameters.IncideIcmsFrete_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property SomaTotNfFrete_nftp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("SomaTotNfFrete_nftp", Parameters.SomaTotNfFrete_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IncideIcmsSeguro_nftp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("IncideIcmsSeguro_nftp", Parameters.IncideIcmsSeguro_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property SomaTotNfSeguro_nftp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("SomaTotNfSeguro_nftp", Parameters.SomaTotNfSeguro_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IncideIcmsDespAcess_nftp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("IncideIcmsDespAcess_nftp", Parameters.IncideIcmsDespAcess_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property SomaTotNfDespAcess_nftp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("SomaTotNfDespAcess_nftp", Parameters.SomaTotNfDespAcess_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValDesconto_nftp() As WhereParameter
			Get
				' ValDesconto_nftp is registered once per read, like every property in this class.
				Dim where As WhereParameter = New WhereParameter("ValDesconto_nftp", Parameters.ValDesconto_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValBaseIPI_nftp() As WhereParameter
			Get
				' ValBaseIPI_nftp keeps the upper-case IPI in both the string and the Parameters
				' member, matching the WhereClause getter of the same name.
				Dim where As WhereParameter = New WhereParameter("ValBaseIPI_nftp", Parameters.ValBaseIPI_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValBasePisDebito_nftp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValBasePisDebito_nftp", Parameters.ValBasePisDebito_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValPisDebito_nftp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValPisDebito_nftp", Parameters.ValPisDebito_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValBaseCofinsDebito_nftp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValBaseCofinsDebito_nftp", Parameters.ValBaseCofinsDebito_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCofinsDebito_nftp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValCofinsDebito_nftp", Parameters.ValCofinsDebito_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IncideIPIFrete_nftp() As WhereParameter
			Get
				' IncideIPIFrete_nftp, IncideIPISeguro_nftp, IncideIPIDespAcess_nftp and
				' IncideIPIDesconto_nftp each create a separate parameter. Filtering on all four
				' adds four entries to the query.
				Dim where As WhereParameter = New WhereParameter("IncideIPIFrete_nftp", Parameters.IncideIPIFrete_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IncideIPISeguro_nftp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("IncideIPISeguro_nftp", Parameters.IncideIPISeguro_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IncideIPIDespAcess_nftp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("IncideIPIDespAcess_nftp", Parameters.IncideIPIDespAcess_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IncideIPIDesconto_nftp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("IncideIPIDesconto_nftp", Parameters.IncideIPIDesconto_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValICMSUFDest_nftp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValICMSUFDest_nftp", Parameters.ValICMSUFDest_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValICMSDiferido_nftp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValICMSDiferido_nftp", Parameters.ValICMSDiferido_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCMSDesonerado_nftp() As WhereParameter
			Get
				' ValCMSDesonerado_nftp is spelled the same in the string, the Parameters member
				' and the property. Renaming one of the three alone breaks the match.
				Dim where As WhereParameter = New WhereParameter("ValCMSDesonerado_nftp", Parameters.ValCMSDesonerado_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValBaseCBSIBS_nftp() As WhereParameter
			Get
				' The four CBS and IBS columns from here on are built the same way. Each must have
				' a matching Parameters entry.
				Dim where As WhereParameter = New WhereParameter("ValBaseCBSIBS_nftp", Parameters.ValBaseCBSIBS_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCBS_nftp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValCBS_nftp", Parameters.ValCBS_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValIBSUF_nftp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValIBSUF_nftp", Parameters.ValIBSUF_nftp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValIBSMunicipio_nftp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValIBSMunicipio_nftp", Parameters.ValIBSMunicipio_nftp, WhereParameter.Operand.Equal)
				' QuerySource is read at the moment of each call. If the entity's QuerySource
				' changes between reads, filters added afterward go under the new source, while
				' earlier ones stay where they were added.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

            ''' <summary>
            ''' This is set once in the constructor and never reassigned in this class.
            ''' </summary>
            Private _clause As WhereClause
        End Class

    End Class

#End Region

End Class
