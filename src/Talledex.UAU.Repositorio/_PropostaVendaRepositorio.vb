' Declares two helper classes nested in the abstract entity _PropostaVenda. MyFields holds one
' UAUADODB.Field reference per column, and callers bind and read these directly. WhereClause is
' tied to one BusinessEntity and hands out a WhereParameter for each column it exposes. Reading a
' column property on a clause checks that column's private cache first. On the first read, the
' property goes through the TearOff property, which creates a single TearOffWhereParameter for the
' clause if none exists yet, then fetches the column's parameter from it and caches the result.
' Apart from building the clause with its entity, no call order is needed, because everything
' after that is created when it is first read.
Imports System.Data
Imports System.Data.SqlClient


Partial Public MustInherit Class _PropostaVenda
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Aliases Members"

    Partial Private Class MyFields

        ''' <summary>
        ''' Get and Set pass the reference straight through with no validation, so a slot can be
        ''' set back to Nothing. Every other slot in this class follows the same rule.
        ''' </summary>
        Public Property JuroAtrasoMensal_pven() As UAUADODB.Field
            Get
                ' Reading a slot that was never bound returns Nothing. Touching Value or any
                ' other member of the result then throws a NullReferenceException, so bind the
                ' slot before reading column data through it.
                Return Me._JuroAtrasoMensal_pven
            End Get
            Set(value As UAUADODB.Field)
                ' The setter swaps which Field object the slot refers to; it does not write
                ' column data. Changing a column's value goes through the Field held here, not
                ' through this property.
                Me._JuroAtrasoMensal_pven = value
            End Set
        End Property

        ''' <summary>
        ''' Reading this slot twice with no set in between returns the same reference, so a caller
        ''' may keep the Field object instead of reading the property again. A later set changes
        ''' what the slot returns but does not change references already handed out.
        ''' </summary>
        Public Property CorrecaoCrescente_pven() As UAUADODB.Field
            Get
                Return Me._CorrecaoCrescente_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._CorrecaoCrescente_pven = value
            End Set
        End Property

        ''' <summary>
        ''' Slots are independent: assigning this one leaves every other slot's reference as it was.
        ''' Nothing stops two slots from holding the same Field object, and in that case a value
        ''' written through one is seen through the other.
        ''' </summary>
        Public Property CorrecaoAtrasoPerson_pven() As UAUADODB.Field
            Get
                Return Me._CorrecaoAtrasoPerson_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._CorrecaoAtrasoPerson_pven = value
            End Set
        End Property

        ''' <summary>
        ''' JurosAnual_pven and JurosAnualPercent_pven, declared further down, are separate slots
        ''' with separate backing members, so binding one leaves the other Nothing until it is bound
        ''' too.
        ''' </summary>
        Public Property JurosAnual_pven() As UAUADODB.Field
            Get
                Return Me._JurosAnual_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._JurosAnual_pven = value
            End Set
        End Property

        ''' <summary>
        ''' This getter returns only _PeriodoMesJuros_pven. A slot with a similar name, such as a
        ''' reajuste period elsewhere in the entity, is not reached through this property.
        ''' </summary>
        Public Property PeriodoMesJuros_pven() As UAUADODB.Field
            Get
                Return Me._PeriodoMesJuros_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._PeriodoMesJuros_pven = value
            End Set
        End Property

        Public Property AnteciparCorrecaoProxPer_pven() As UAUADODB.Field
            Get
                Return Me._AnteciparCorrecaoProxPer_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._AnteciparCorrecaoProxPer_pven = value
            End Set
        End Property

        ''' <summary>
        ''' Like every slot here, the property type is Field whatever the column holds. Any
        ''' conversion of the column's content happens through the Field object, not in this class.
        ''' </summary>
        Public Property Anexos_pven() As UAUADODB.Field
            Get
                Return Me._Anexos_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._Anexos_pven = value
            End Set
        End Property

        ''' <summary>
        ''' The slot is a plain reference, so checking whether this column was bound means comparing
        ''' the property with Nothing. The property exposes no flag of its own.
        ''' </summary>
        Public Property PorcOportunidade_pven() As UAUADODB.Field
            Get
                Return Me._PorcOportunidade_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._PorcOportunidade_pven = value
            End Set
        End Property

        Public Property AteHabiteSe_pven() As UAUADODB.Field
            Get
                Return Me._AteHabiteSe_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._AteHabiteSe_pven = value
            End Set
        End Property

        ''' <summary>
        ''' RET_pven and NumRet_pven, which follows, differ only by their prefix. Each returns only
        ''' its own backing member, so a mistyped name at the call site binds or reads the other
        ''' column with no error.
        ''' </summary>
        Public Property RET_pven() As UAUADODB.Field
            Get
                Return Me._RET_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._RET_pven = value
            End Set
        End Property

        Public Property NumRet_pven() As UAUADODB.Field
            Get
                Return Me._NumRet_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._NumRet_pven = value
            End Set
        End Property

        Public Property NumCsf_pven() As UAUADODB.Field
            Get
                Return Me._NumCsf_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._NumCsf_pven = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing here compares the Field objects of DataIniContrato_pven and DataFimContrato_pven
        ''' or the values they carry. Any rule linking the start and end columns lies outside this
        ''' class.
        ''' </summary>
        Public Property DataIniContrato_pven() As UAUADODB.Field
            Get
                Return Me._DataIniContrato_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._DataIniContrato_pven = value
            End Set
        End Property

        Public Property DataFimContrato_pven() As UAUADODB.Field
            Get
                Return Me._DataFimContrato_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._DataFimContrato_pven = value
            End Set
        End Property

        ''' <summary>
        ''' TipoFianca_pven and the Fianca slots after it are bound one by one. Setting this slot
        ''' does not bind Txt1Fianca_pven, Txt2Fianca_pven, Txt3Fianca_pven, DataFianca_pven or
        ''' ValFianca_pven.
        ''' </summary>
        Public Property TipoFianca_pven() As UAUADODB.Field
            Get
                Return Me._TipoFianca_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._TipoFianca_pven = value
            End Set
        End Property

        ''' <summary>
        ''' Txt1Fianca_pven, Txt2Fianca_pven and Txt3Fianca_pven are three separate slots with three
        ''' backing members. Code that needs all three must bind and read each one by its own name.
        ''' </summary>
        Public Property Txt1Fianca_pven() As UAUADODB.Field
            Get
                Return Me._Txt1Fianca_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._Txt1Fianca_pven = value
            End Set
        End Property

        Public Property Txt2Fianca_pven() As UAUADODB.Field
            Get
                Return Me._Txt2Fianca_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._Txt2Fianca_pven = value
            End Set
        End Property

        Public Property Txt3Fianca_pven() As UAUADODB.Field
            Get
                Return Me._Txt3Fianca_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._Txt3Fianca_pven = value
            End Set
        End Property

        Public Property DataFianca_pven() As UAUADODB.Field
            Get
                Return Me._DataFianca_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._DataFianca_pven = value
            End Set
        End Property

        ''' <summary>
        ''' ValFianca_pven returns whatever Field was last assigned, or Nothing. It does not fall
        ''' back to any other Fianca slot when unbound.
        ''' </summary>
        Public Property ValFianca_pven() As UAUADODB.Field
            Get
                Return Me._ValFianca_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._ValFianca_pven = value
            End Set
        End Property

        ''' <summary>
        ''' The four SegIncendio slots, from NomeSegIncendio_pven to DataVencSegIncendio_pven, are
        ''' independent, so a caller that binds only some of them gets Nothing from the rest.
        ''' </summary>
        Public Property NomeSegIncendio_pven() As UAUADODB.Field
            Get
                Return Me._NomeSegIncendio_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._NomeSegIncendio_pven = value
            End Set
        End Property

        Public Property ApoliceSegIncendio_pven() As UAUADODB.Field
            Get
                Return Me._ApoliceSegIncendio_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._ApoliceSegIncendio_pven = value
            End Set
        End Property

        Public Property ValSegIncendio_pven() As UAUADODB.Field
            Get
                Return Me._ValSegIncendio_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._ValSegIncendio_pven = value
            End Set
        End Property

        Public Property DataVencSegIncendio_pven() As UAUADODB.Field
            Get
                Return Me._DataVencSegIncendio_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._DataVencSegIncendio_pven = value
            End Set
        End Property

        Public Property ContratoCEF_pven() As UAUADODB.Field
            Get
                Return Me._ContratoCEF_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._ContratoCEF_pven = value
            End Set
        End Property

        ''' <summary>
        ''' HistLanc_pven, HistLancRec_pven and HistLancJurosCorrecao_pven each read and write only
        ''' their own backing member, although their names share a prefix.
        ''' </summary>
        Public Property HistLanc_pven() As UAUADODB.Field
            Get
                Return Me._HistLanc_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._HistLanc_pven = value
            End Set
        End Property

        Public Property HistLancRec_pven() As UAUADODB.Field
            Get
                Return Me._HistLancRec_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._HistLancRec_pven = value
            End Set
        End Property

        Public Property HistLancJurosCorrecao_pven() As UAUADODB.Field
            Get
                Return Me._HistLancJurosCorrecao_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._HistLancJurosCorrecao_pven = value
            End Set
        End Property

        Public Property SPEDPisCofins_pven() As UAUADODB.Field
            Get
                Return Me._SPEDPisCofins_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._SPEDPisCofins_pven = value
            End Set
        End Property

        Public Property Atividade_pven() As UAUADODB.Field
            Get
                Return Me._Atividade_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._Atividade_pven = value
            End Set
        End Property

        Public Property DiaRepasse_pven() As UAUADODB.Field
            Get
                Return Me._DiaRepasse_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._DiaRepasse_pven = value
            End Set
        End Property

        ''' <summary>
        ''' CobrarImposto_pven and CobrarTaxaAdm_pven, which follows, are separate references.
        ''' Binding one column's Field to both slots makes them aliases of a single column.
        ''' </summary>
        Public Property CobrarImposto_pven() As UAUADODB.Field
            Get
                Return Me._CobrarImposto_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._CobrarImposto_pven = value
            End Set
        End Property

        Public Property CobrarTaxaAdm_pven() As UAUADODB.Field
            Get
                Return Me._CobrarTaxaAdm_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._CobrarTaxaAdm_pven = value
            End Set
        End Property

        Public Property NumPcb_pven() As UAUADODB.Field
            Get
                Return Me._NumPcb_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._NumPcb_pven = value
            End Set
        End Property

        Public Property UtilizarDescUltimaParc_pven() As UAUADODB.Field
            Get
                Return Me._UtilizarDescUltimaParc_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._UtilizarDescUltimaParc_pven = value
            End Set
        End Property

        Public Property TipoContrato_pven() As UAUADODB.Field
            Get
                Return Me._TipoContrato_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._TipoContrato_pven = value
            End Set
        End Property

        Public Property MetodoAmortizacao_pven() As UAUADODB.Field
            Get
                Return Me._MetodoAmortizacao_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._MetodoAmortizacao_pven = value
            End Set
        End Property

        ''' <summary>
        ''' The names differ in spelling: this one is IndicPrecoPreObra_pven, while the next is
        ''' IndicePrecoPosObra_pven. Call sites must use each name exactly as declared.
        ''' </summary>
        Public Property IndicPrecoPreObra_pven() As UAUADODB.Field
            Get
                Return Me._IndicPrecoPreObra_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._IndicPrecoPreObra_pven = value
            End Set
        End Property

        Public Property IndicePrecoPosObra_pven() As UAUADODB.Field
            Get
                Return Me._IndicePrecoPosObra_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._IndicePrecoPosObra_pven = value
            End Set
        End Property

        Public Property JurosAnualPercent_pven() As UAUADODB.Field
            Get
                Return Me._JurosAnualPercent_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._JurosAnualPercent_pven = value
            End Set
        End Property

        Public Property AplicacaoJuros_pven() As UAUADODB.Field
            Get
                Return Me._AplicacaoJuros_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._AplicacaoJuros_pven = value
            End Set
        End Property

        ''' <summary>
        ''' TermoReserva_pven is the last slot in this class and follows the same unchecked get and
        ''' set as the rest.
        ''' </summary>
        Public Property TermoReserva_pven() As UAUADODB.Field
            Get
                Return Me._TermoReserva_pven
            End Get
            Set(value As UAUADODB.Field)
                Me._TermoReserva_pven = value
            End Set
        End Property

    End Class


#End Region

#Region "String Based WhereClause"

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class WhereClause

        ''' <summary>
        ''' A WhereClause is bound to one entity when it is constructed. The argument is stored
        ''' as given, with no check, so Nothing is accepted here and will only surface where the
        ''' entity is later used.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Assigned only in the constructor. This class offers no way to point an existing
        ''' clause at another entity; build a new WhereClause instead.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity

    #Region "TearOff's class"

        ''' <summary>
        ''' The TearOffWhereParameter is created on the first read and reused after that. Me is
        ''' passed so the tear-off is tied to this particular clause, not to a shared one.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    ' Only this getter assigns _tearOff, so all column properties of one
                    ' WhereClause share a single TearOffWhereParameter for the clause's
                    ' lifetime.
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Stays Nothing until TearOff is first read. Code inside this class should go through
        ''' the property, not this field, or it may see Nothing.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    #End Region

     #Region "NumProp_pven"
     ''' <summary>
     ''' Each column property takes its parameter from TearOff on the first read and keeps
     ''' it. Later reads return that same object without asking TearOff again, so any state
     ''' set on the parameter through one read is seen by every later read on this clause.
     ''' </summary>
     Public ReadOnly Property NumProp_pven() As Talledex.UAU.DAL.WhereParameter
      Get
      ' If TearOff yields Nothing, the cache stays empty and the next read asks TearOff
      ' again, so a Nothing result is never cached.
      If _NumProp_pven_W Is Nothing Then
       ' This read goes through the TearOff property. The first read of any column
       ' property therefore also creates the shared TearOffWhereParameter if it does
       ' not exist yet.
       _NumProp_pven_W = TearOff.NumProp_pven
      End If
      Return _NumProp_pven_W
      End Get
     End Property
     ''' <summary>
     ''' The explicit Nothing start is what the check in the getter relies on to trigger the
     ''' first fetch from TearOff.
     ''' </summary>
     Private _NumProp_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     #End Region

     #Region "Empresa_pven"
     ''' <summary>
     ''' Worked case on a new clause: reading Empresa_pven finds _Empresa_pven_W Nothing and reads
     ''' TearOff, which finds _tearOff Nothing, creates it and returns it. Empresa_pven is then
     ''' fetched from it and stored, so later reads return the stored object directly.
     ''' </summary>
     Public ReadOnly Property Empresa_pven() As Talledex.UAU.DAL.WhereParameter
      Get
      If _Empresa_pven_W Is Nothing Then
       _Empresa_pven_W = TearOff.Empresa_pven
      End If
      Return _Empresa_pven_W
      End Get
     End Property
     Private _Empresa_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     #End Region

     #Region "Obra_pven"
     ''' <summary>
     ''' Continuing that case: a first read of Obra_pven finds _Obra_pven_W Nothing and reads
     ''' TearOff again. This time _tearOff is already set, so no second TearOffWhereParameter is
     ''' built, and only the Obra_pven parameter is fetched and cached.
     ''' </summary>
     Public ReadOnly Property Obra_pven() As Talledex.UAU.DAL.WhereParameter
      Get
      If _Obra_pven_W Is Nothing Then
       _Obra_pven_W = TearOff.Obra_pven
      End If
      Return _Obra_pven_W
      End Get
     End Property
     Private _Obra_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     #End Region

     #Region "NumPptCliente_pven"
     ''' <summary>
     ''' The cache only guarantees that one clause returns one object per column. Whether two
     ''' clauses, or the tear-off across calls, share a WhereParameter depends on
     ''' TearOffWhereParameter.
     ''' </summary>
     Public ReadOnly Property NumPptCliente_pven() As Talledex.UAU.DAL.WhereParameter
      Get
      If _NumPptCliente_pven_W Is Nothing Then
       _NumPptCliente_pven_W = TearOff.NumPptCliente_pven
      End If
      Return _NumPptCliente_pven_W
      End Get
     End Property
     Private _NumPptCliente_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     #End Region

     #Region "CodPesVendedor_pven"
     ''' <summary>
     ''' Reading this property has a side effect only on the first read, when it fills
     ''' _CodPesVendedor_pven_W and, if needed, _tearOff. After that it reads a field and nothing
     ''' else.
     ''' </summary>
     Public ReadOnly Property CodPesVendedor_pven() As Talledex.UAU.DAL.WhereParameter
      Get
      If _CodPesVendedor_pven_W Is Nothing Then
       _CodPesVendedor_pven_W = TearOff.CodPesVendedor_pven
      End If
      Return _CodPesVendedor_pven_W
      End Get
     End Property
     Private _CodPesVendedor_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     #End Region

     #Region "ValorTot_pven"
     ''' <summary>
     ''' Each column's cache is filled only by its own getter. Reading ValorTot_pven leaves
     ''' _Juros_pven_W, _Multa_pven_W and the rest Nothing until they are read themselves.
     ''' </summary>
     Public ReadOnly Property ValorTot_pven() As Talledex.UAU.DAL.WhereParameter
      Get
      If _ValorTot_pven_W Is Nothing Then
       _ValorTot_pven_W = TearOff.ValorTot_pven
      End If
      Return _ValorTot_pven_W
      End Get
     End Property
     Private _ValorTot_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     #End Region

     #Region "Juros_pven"
     Public ReadOnly Property Juros_pven() As Talledex.UAU.DAL.WhereParameter
      Get
      If _Juros_pven_W Is Nothing Then
       _Juros_pven_W = TearOff.Juros_pven
      End If
      Return _Juros_pven_W
      End Get
     End Property
     Private _Juros_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     #End Region

     #Region "Multa_pven"
     ''' <summary>
     ''' No property here resets a cache field. Once Multa_pven has been read, its parameter stays
     ''' in place for the lifetime of this clause.
     ''' </summary>
     Public ReadOnly Property Multa_pven() As Talledex.UAU.DAL.WhereParameter
      Get
      If _Multa_pven_W Is Nothing Then
       _Multa_pven_W = TearOff.Multa_pven
      End If
      Return _Multa_pven_W
      End Get
     End Property
     Private _Multa_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     #End Region

     #Region "Desconto_pven"
     Public ReadOnly Property Desconto_pven() As Talledex.UAU.DAL.WhereParameter
      Get
      If _Desconto_pven_W Is Nothing Then
       _Desconto_pven_W = TearOff.Desconto_pven
      End If
      Return _Desconto_pven_W
      End Get
     End Property
     Private _Desconto_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     #End Region

     #Region "Acrescimo_pven"
     Public ReadOnly Property Acrescimo_pven() As Talledex.UAU.DAL.WhereParameter
      Get
      If _Acrescimo_pven_W Is Nothing Then
       _Acrescimo_pven_W = TearOff.Acrescimo_pven
      End If
      Return _Acrescimo_pven_W
      End Get
     End Property
     Private _Acrescimo_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     #End Region

     #Region "Periodo_pven"
     Public ReadOnly Property Periodo_pven() As Talledex.UAU.DAL.WhereParameter
      Get
      If _Periodo_pven_W Is Nothing Then
       _Periodo_pven_W = TearOff.Periodo_pven
      End If
      Return _Periodo_pven_W
      End Get
     End Property
     Private _Periodo_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     #End Region

     #Region "UsrCad_pven"
     ''' <summary>
     ''' UsrCad_pven and DataCad_pven, which follows, have separate caches, so reading the user
     ''' column does not prepare the date column's parameter.
     ''' </summary>
     Public ReadOnly Property UsrCad_pven() As Talledex.UAU.DAL.WhereParameter
      Get
      If _UsrCad_pven_W Is Nothing Then
       _UsrCad_pven_W = TearOff.UsrCad_pven
      End If
      Return _UsrCad_pven_W
      End Get
     End Property
     Private _UsrCad_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     #End Region

     #Region "DataCad_pven"
     Public ReadOnly Property DataCad_pven() As Talledex.UAU.DAL.WhereParameter
      Get
      If _DataCad_pven_W Is Nothing Then
       _DataCad_pven_W = TearOff.DataCad_pven
      End If
      Return _DataCad_pven_W
      End Get
     End Property
     Private _DataCad_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     #End Region

     #Region "UsrAprov_pven"
     ''' <summary>
     ''' The approval, cancellation and confirmation columns follow the same pairing as UsrCad_pven
     ''' and DataCad_pven: each Usr and Data property fetches and caches its own parameter.
     ''' </summary>
     Public ReadOnly Property UsrAprov_pven() As Talledex.UAU.DAL.WhereParameter
      Get
      If _UsrAprov_pven_W Is Nothing Then
       _UsrAprov_pven_W = TearOff.UsrAprov_pven
      End If
      Return _UsrAprov_pven_W
      End Get
     End Property
     Private _UsrAprov_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     #End Region

     #Region "DataAprov_pven"
     Public ReadOnly Property DataAprov_pven() As Talledex.UAU.DAL.WhereParameter
      Get
      If _DataAprov_pven_W Is Nothing Then
       _DataAprov_pven_W = TearOff.DataAprov_pven
      End If
      Return _DataAprov_pven_W
      End Get
     End Property
     Private _DataAprov_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     #End Region

     #Region "UsrCancel_pven"
     Public ReadOnly Property UsrCancel_pven() As Talledex.UAU.DAL.WhereParameter
      Get
      If _UsrCancel_pven_W Is Nothing Then
       _UsrCancel_pven_W = TearOff.UsrCancel_pven
      End If
      Return _UsrCancel_pven_W
      End Get
     End Property
     Private _UsrCancel_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     #End Region

     #Region "DataCancel_pven"
     Public ReadOnly Property DataCancel_pven() As Talledex.UAU.DAL.WhereParameter
      Get
      If _DataCancel_pven_W Is Nothing Then
       _DataCancel_pven_W = TearOff.DataCancel_pven
      End If
      Return _DataCancel_pven_W
      End Get
     End Property
     Private _DataCancel_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     #End Region

     #Region "UsrConf_pven"
     Public ReadOnly Property UsrConf_pven() As Talledex.UAU.DAL.WhereParameter
      Get
      If _UsrConf_pven_W Is Nothing Then
       _UsrConf_pven_W = TearOff.UsrConf_pven
      End If
      Return _UsrConf_pven_W
      End Get
     End Property
     Private _UsrConf_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     #End Region

     #Region "DataConf_pven"
     Public ReadOnly Property DataConf_pven() As Talledex.UAU.DAL.WhereParameter
      Get
      If _DataConf_pven_W Is Nothing Then
       _DataConf_pven_W = TearOff.DataConf_pven
      End If
      Return _DataConf_pven_W
      End Get
     End Property
     Private _DataConf_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     #End Region

     #Region "StatusAprov_pven"
     ''' <summary>
     ''' StatusAprov_pven and Status_pven, which follows, are different columns with different
     ''' caches, and each fetches its own member from TearOff.
     ''' </summary>
     Public ReadOnly Property StatusAprov_pven() As Talledex.UAU.DAL.WhereParameter
      Get
      If _StatusAprov_pven_W Is Nothing Then
       _StatusAprov_pven_W = TearOff.StatusAprov_pven
      End If
      Return _StatusAprov_pven_W
      End Get
     End Property
     Private _StatusAprov_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     #End Region

     #Region "Status_pven"
     Public ReadOnly Property Status_pven() As Talledex.UAU.DAL.WhereParameter
      Get
      If _Status_pven_W Is Nothing Then
       _Status_pven_W = TearOff.Status_pven
      End If
      Return _Status_pven_W
      End Get
     End Property
     Private _Status_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     #End Region

     #Region "PlanoIndexador_pven"
     ''' <summary>
     ''' PlanoIndexador_pven is the last column here that has a getter. Each column property has the
     ''' same shape: a cache field that starts at Nothing, a Nothing check, a fetch from TearOff by
     ''' the same name, and a return.
     ''' </summary>
     Public ReadOnly Property PlanoIndexador_pven() As Talledex.UAU.DAL.WhereParameter
      Get
      If _PlanoIndexador_pven_W Is Nothing Then
       _PlanoIndexador_pven_W = TearOff.PlanoIndexador_pven
      End If
      Return _PlanoIndexador_pven_W
      End Get
     End Property
     Private _PlanoIndexador_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     #End Region

     ''' <summary>
     ''' Each of these cache fields is declared with an explicit Nothing start, which is the state
     ''' the lazy getter pattern above tests before asking TearOff for a parameter.
     ''' </summary>
     Private _JurContrato_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _Adiantamento_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _ReajusteAnual_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _GerarResiduo_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _CarenciaAtraso_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _RetroagirIdx_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _DataBaseResiduo_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _CorrecaoAtr_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _CorrecaoProRata_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _CobrarTaxaBol_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _ValProvisaoCurto_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _ValProvisaoLongo_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _CarenciaAtrasoCorrecao_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _AntecipaCorrecao_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _CobrarJurosRecPosChave_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _TipoVenda_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _CodDvg_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _NumFin_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _CodHrq_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _NumComissao_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _Obs_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _MultaFracionada_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _AntecipaJurosLinear_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _PeriodoMesReajuste_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _DataProposta_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _ZerarCorrecaoNegativa_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     ''' <summary>
     ''' From here to the end, the cache names follow the MyFields slots in the same order, from
     ''' JuroAtrasoMensal_pven to TermoReserva_pven, each with a _W suffix added.
     ''' </summary>
     Private _JuroAtrasoMensal_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _CorrecaoCrescente_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _CorrecaoAtrasoPerson_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _JurosAnual_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _PeriodoMesJuros_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _AnteciparCorrecaoProxPer_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _Anexos_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _PorcOportunidade_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _AteHabiteSe_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _RET_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _NumRet_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _NumCsf_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _DataIniContrato_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _DataFimContrato_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _TipoFianca_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _Txt1Fianca_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _Txt2Fianca_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _Txt3Fianca_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _DataFianca_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _ValFianca_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _NomeSegIncendio_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _ApoliceSegIncendio_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _ValSegIncendio_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _DataVencSegIncendio_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _ContratoCEF_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _HistLanc_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _HistLancRec_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _HistLancJurosCorrecao_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _SPEDPisCofins_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _Atividade_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _DiaRepasse_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _CobrarImposto_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _CobrarTaxaAdm_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _NumPcb_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _UtilizarDescUltimaParc_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _TipoContrato_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _MetodoAmortizacao_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _IndicPrecoPreObra_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _IndicePrecoPosObra_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _JurosAnualPercent_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     Private _AplicacaoJuros_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
     ''' <summary>
     ''' Like the other fields in this block, _TermoReserva_pven_W holds a WhereParameter reference
     ''' that starts at Nothing.
     ''' </summary>
     Private _TermoReserva_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing

    End Class

#End Region

End Class
