' Adds tax-related _nfets columns to the entity's where and aggregate builders. In
' WhereClause.TearOffWhereParameter, each property getter builds an equality WhereParameter for
' one column. It registers that parameter on the owning entity's Query under the entity's
' QuerySource and returns it, so simply reading the property adds a condition. AggregateClause
' keeps its entity and creates one TearOffAggregateParameter on first use. Each column property
' stores the parameter it gets from that tear-off in a private _W field, so repeated reads return
' the same object.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _NotaFiscalEntTotalServico
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
        Partial Public class TearOffWhereParameter

            ''' <summary>
            ''' Every read builds a new WhereParameter and adds it to the query. Reading this
            ''' property twice while building one query therefore adds two Equal conditions on
            ''' ISSPossuiDiferencaXML_nfets, so keep the returned object instead of reading the
            ''' property again.
            ''' </summary>
            Public ReadOnly Property ISSPossuiDiferencaXML_nfets() As WhereParameter
                Get
                    ' The string literal is the column the condition filters on, and it is paired
                    ' with the Parameters entry of the same name. Renaming one without the other
                    ' would attach this column's condition to another column's parameter. The
                    ' operand is always Equal here.
                    Dim where As WhereParameter = New WhereParameter("ISSPossuiDiferencaXML_nfets", Parameters.ISSPossuiDiferencaXML_nfets, WhereParameter.Operand.Equal)
                    ' Control goes from this tear-off to its _clause and then to that clause's
                    ' _entity. The condition is therefore added to the query of the entity that
                    ' owns this where clause, under that entity's QuerySource at the time of the
                    ' read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Returns the parameter just passed to AddWhereParemeter so the caller can
                    ' keep working with it.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same sequence as ISSPossuiDiferencaXML_nfets, here for IRRFPossuiDiferencaXML_nfets:
            ''' build with Equal, add to the entity's query, return. Each read adds one more
            ''' condition.
            ''' </summary>
            Public ReadOnly Property IRRFPossuiDiferencaXML_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IRRFPossuiDiferencaXML_nfets", Parameters.IRRFPossuiDiferencaXML_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an Equal condition on PISPossuiDiferencaXML_nfets each time it is read. The
            ''' literal column name and the Parameters member must keep matching for the condition
            ''' to target the intended column.
            ''' </summary>
            Public ReadOnly Property PISPossuiDiferencaXML_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PISPossuiDiferencaXML_nfets", Parameters.PISPossuiDiferencaXML_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers a new Equal condition on COFINSPossuiDiferencaXML_nfets on the owning
            ''' entity's query and returns it. Nothing is cached, so every read creates another
            ''' parameter.
            ''' </summary>
            Public ReadOnly Property COFINSPossuiDiferencaXML_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("COFINSPossuiDiferencaXML_nfets", Parameters.COFINSPossuiDiferencaXML_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers an Equal condition on CSLLPossuiDiferencaXML_nfets. The name
            ''' uses CSLL, the same spelling as the matching Parameters member.
            ''' </summary>
            Public ReadOnly Property CSLLPossuiDiferencaXML_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CSLLPossuiDiferencaXML_nfets", Parameters.CSLLPossuiDiferencaXML_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equal condition on INSSPossuiDiferencaXML_nfets. It is added to the query named by
            ''' the entity's current QuerySource, so which query receives it depends on that value
            ''' when the property is read.
            ''' </summary>
            Public ReadOnly Property INSSPossuiDiferencaXML_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("INSSPossuiDiferencaXML_nfets", Parameters.INSSPossuiDiferencaXML_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' First property in this file for the CBS and IBS rate, value and code columns. Like
            ''' the properties above, reading it adds an Equal condition on PorcCBS_nfets to the
            ''' entity's query.
            ''' </summary>
            Public ReadOnly Property PorcCBS_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcCBS_nfets", Parameters.PorcCBS_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an Equal condition on PorcCBSEfetiva_nfets, a separate column from
            ''' PorcCBS_nfets. Reading both properties produces two independent conditions.
            ''' </summary>
            Public ReadOnly Property PorcCBSEfetiva_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcCBSEfetiva_nfets", Parameters.PorcCBSEfetiva_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers an Equal condition on PorcIBSUF_nfets through the same
            ''' tear-off-to-clause-to-entity chain used by every property in this class.
            ''' </summary>
            Public ReadOnly Property PorcIBSUF_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcIBSUF_nfets", Parameters.PorcIBSUF_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equal condition on PorcIBSUFEfetiva_nfets, built from the Parameters member of the
            ''' same name and added to the query before it is returned.
            ''' </summary>
            Public ReadOnly Property PorcIBSUFEfetiva_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcIBSUFEfetiva_nfets", Parameters.PorcIBSUFEfetiva_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Creates and registers an Equal condition on PorcIBSMunicipio_nfets. Each read adds
            ''' another condition, so repeated reads stack up on the query.
            ''' </summary>
            Public ReadOnly Property PorcIBSMunicipio_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcIBSMunicipio_nfets", Parameters.PorcIBSMunicipio_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an Equal condition on PorcIBSMunicipioEfetiva_nfets to the owning entity's
            ''' query and returns that parameter to the caller.
            ''' </summary>
            Public ReadOnly Property PorcIBSMunicipioEfetiva_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcIBSMunicipioEfetiva_nfets", Parameters.PorcIBSMunicipioEfetiva_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equal condition on ValBaseCBSIBS_nfets. One parameter is registered for each read of
            ''' this property.
            ''' </summary>
            Public ReadOnly Property ValBaseCBSIBS_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValBaseCBSIBS_nfets", Parameters.ValBaseCBSIBS_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds an Equal condition on ValCBS_nfets from Parameters.ValCBS_nfets, adds it
            ''' under the entity's QuerySource, then returns it.
            ''' </summary>
            Public ReadOnly Property ValCBS_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCBS_nfets", Parameters.ValCBS_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers an Equal condition on ValIBSUF_nfets. The string literal must match this
            ''' column name for the filter to apply to it.
            ''' </summary>
            Public ReadOnly Property ValIBSUF_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValIBSUF_nfets", Parameters.ValIBSUF_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an Equal condition on ValIBSMunicipio_nfets to the query through the clause's
            ''' entity and returns the new parameter.
            ''' </summary>
            Public ReadOnly Property ValIBSMunicipio_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValIBSMunicipio_nfets", Parameters.ValIBSMunicipio_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equal condition on NumCimpCBS_nfets. Like every property here, the comparison is
            ''' fixed to Operand.Equal when the parameter is constructed.
            ''' </summary>
            Public ReadOnly Property NumCimpCBS_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumCimpCBS_nfets", Parameters.NumCimpCBS_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers an Equal condition on NumCimpIBSUF_nfets. Reading it twice adds
            ''' two conditions on the same column.
            ''' </summary>
            Public ReadOnly Property NumCimpIBSUF_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumCimpIBSUF_nfets", Parameters.NumCimpIBSUF_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equal condition on NumCimpIBSMun_nfets. The name ends in IBSMun, not IBSMunicipio,
            ''' and the literal and the Parameters member both use that shorter form.
            ''' </summary>
            Public ReadOnly Property NumCimpIBSMun_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumCimpIBSMun_nfets", Parameters.NumCimpIBSMun_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds an Equal condition on PorcentReducaoCBS_nfets to the owning entity's query,
            ''' created anew on each read.
            ''' </summary>
            Public ReadOnly Property PorcentReducaoCBS_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcentReducaoCBS_nfets", Parameters.PorcentReducaoCBS_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers an Equal condition on PorcentReducaoIBS_nfets and returns it. Unlike the
            ''' rate columns above, there are no separate UF and Municipio variants here.
            ''' </summary>
            Public ReadOnly Property PorcentReducaoIBS_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcentReducaoIBS_nfets", Parameters.PorcentReducaoIBS_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equal condition on CodImpostoCBS_nfets, added to the query under the entity's
            ''' current QuerySource.
            ''' </summary>
            Public ReadOnly Property CodImpostoCBS_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodImpostoCBS_nfets", Parameters.CodImpostoCBS_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers an Equal condition on CodImpostoIBSUF_nfets, using the
            ''' Parameters member of the same name.
            ''' </summary>
            Public ReadOnly Property CodImpostoIBSUF_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodImpostoIBSUF_nfets", Parameters.CodImpostoIBSUF_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Last where property in this file: an Equal condition on CodImpostoIBSMun_nfets. Like
            ''' the others, it is added to the query as soon as it is read.
            ''' </summary>
            Public ReadOnly Property CodImpostoIBSMun_nfets() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodImpostoIBSMun_nfets", Parameters.CodImpostoIBSMun_nfets, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


        End Class
#End Region	

    End Class
#End Region	

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class AggregateClause

        ''' <summary>
        ''' Only stores the owning entity. The tear-off and every cached column parameter are
        ''' created later, on first read.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Creates one TearOffAggregateParameter for this clause on first read and returns that
        ''' same object on every later read. The column properties below use it to get their
        ''' parameters without building a new tear-off each time.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    ' Passing Me gives the tear-off a reference back to this clause.
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        #Region "Empresa_nfets"
        ''' <summary>
        ''' Example of the caching used by every column property: on the first read _Empresa_nfets_W
        ''' is Nothing, so the getter reads TearOff (creating it if needed), takes its
        ''' Empresa_nfets, stores it and returns it. A second read finds the field set and returns
        ''' the stored parameter without using the tear-off again.
        ''' </summary>
        Public ReadOnly Property Empresa_nfets() As AggregateParameter
            Get
                If _Empresa_nfets_W Is Nothing Then
                    _Empresa_nfets_W = TearOff.Empresa_nfets
                End If
                Return _Empresa_nfets_W
            End Get
        End Property
        ''' <summary>
        ''' Nothing until Empresa_nfets is first read; after that it holds the same parameter for as
        ''' long as this clause exists.
        ''' </summary>
        Private _Empresa_nfets_W As AggregateParameter = Nothing
        #End Region	

        #Region "NumNfe_nfets"
        ''' <summary>
        ''' Lazily fetches NumNfe_nfets from the tear-off once and then returns the cached parameter
        ''' on every later read.
        ''' </summary>
        Public ReadOnly Property NumNfe_nfets() As AggregateParameter
            Get
                If _NumNfe_nfets_W Is Nothing Then
                    _NumNfe_nfets_W = TearOff.NumNfe_nfets
                End If
                Return _NumNfe_nfets_W
            End Get
        End Property
        Private _NumNfe_nfets_W As AggregateParameter = Nothing
        #End Region	

        #Region "ISSNota_nfets"
        ''' <summary>
        ''' Returns the cached ISSNota_nfets parameter, fetching it from TearOff only on the first
        ''' read.
        ''' </summary>
        Public ReadOnly Property ISSNota_nfets() As AggregateParameter
            Get
                If _ISSNota_nfets_W Is Nothing Then
                    _ISSNota_nfets_W = TearOff.ISSNota_nfets
                End If
                Return _ISSNota_nfets_W
            End Get
        End Property
        Private _ISSNota_nfets_W As AggregateParameter = Nothing
        #End Region	

        #Region "PorcISS_nfets"
        ''' <summary>
        ''' On first read, takes PorcISS_nfets from the tear-off and stores it in _PorcISS_nfets_W.
        ''' Later reads return that same instance.
        ''' </summary>
        Public ReadOnly Property PorcISS_nfets() As AggregateParameter
            Get
                If _PorcISS_nfets_W Is Nothing Then
                    _PorcISS_nfets_W = TearOff.PorcISS_nfets
                End If
                Return _PorcISS_nfets_W
            End Get
        End Property
        Private _PorcISS_nfets_W As AggregateParameter = Nothing
        #End Region	

        #Region "ValTotServ_nfets"
        ''' <summary>
        ''' Caches the ValTotServ_nfets aggregate parameter, so every read on this clause returns
        ''' one shared object.
        ''' </summary>
        Public ReadOnly Property ValTotServ_nfets() As AggregateParameter
            Get
                If _ValTotServ_nfets_W Is Nothing Then
                    _ValTotServ_nfets_W = TearOff.ValTotServ_nfets
                End If
                Return _ValTotServ_nfets_W
            End Get
        End Property
        Private _ValTotServ_nfets_W As AggregateParameter = Nothing
        #End Region	

        #Region "OrigemBaseCalcISS_nfets"
        ''' <summary>
        ''' Gets OrigemBaseCalcISS_nfets from TearOff once, caches it and returns the cached
        ''' instance from then on.
        ''' </summary>
        Public ReadOnly Property OrigemBaseCalcISS_nfets() As AggregateParameter
            Get
                If _OrigemBaseCalcISS_nfets_W Is Nothing Then
                    _OrigemBaseCalcISS_nfets_W = TearOff.OrigemBaseCalcISS_nfets
                End If
                Return _OrigemBaseCalcISS_nfets_W
            End Get
        End Property
        Private _OrigemBaseCalcISS_nfets_W As AggregateParameter = Nothing
        #End Region	

        #Region "ValISS_nfets"
        ''' <summary>
        ''' Lazy, cached access to the ValISS_nfets parameter. Only the first read goes through the
        ''' tear-off.
        ''' </summary>
        Public ReadOnly Property ValISS_nfets() As AggregateParameter
            Get
                If _ValISS_nfets_W Is Nothing Then
                    _ValISS_nfets_W = TearOff.ValISS_nfets
                End If
                Return _ValISS_nfets_W
            End Get
        End Property
        Private _ValISS_nfets_W As AggregateParameter = Nothing
        #End Region	

        #Region "DeduzirNfISS_nfets"
        ''' <summary>
        ''' Returns the cached DeduzirNfISS_nfets parameter, filling the cache from TearOff the
        ''' first time the field is Nothing.
        ''' </summary>
        Public ReadOnly Property DeduzirNfISS_nfets() As AggregateParameter
            Get
                If _DeduzirNfISS_nfets_W Is Nothing Then
                    _DeduzirNfISS_nfets_W = TearOff.DeduzirNfISS_nfets
                End If
                Return _DeduzirNfISS_nfets_W
            End Get
        End Property
        Private _DeduzirNfISS_nfets_W As AggregateParameter = Nothing
        #End Region	

        #Region "PorcIRRF_nfets"
        ''' <summary>
        ''' First read fetches PorcIRRF_nfets from the tear-off; later reads return the stored
        ''' object without calling it again.
        ''' </summary>
        Public ReadOnly Property PorcIRRF_nfets() As AggregateParameter
            Get
                If _PorcIRRF_nfets_W Is Nothing Then
                    _PorcIRRF_nfets_W = TearOff.PorcIRRF_nfets
                End If
                Return _PorcIRRF_nfets_W
            End Get
        End Property
        Private _PorcIRRF_nfets_W As AggregateParameter = Nothing
        #End Region	

        #Region "OrigemBaseCalcIRRF_nfets"
        ''' <summary>
        ''' Caches the OrigemBaseCalcIRRF_nfets parameter obtained from TearOff on first use.
        ''' </summary>
        Public ReadOnly Property OrigemBaseCalcIRRF_nfets() As AggregateParameter
            Get
                If _OrigemBaseCalcIRRF_nfets_W Is Nothing Then
                    _OrigemBaseCalcIRRF_nfets_W = TearOff.OrigemBaseCalcIRRF_nfets
                End If
                Return _OrigemBaseCalcIRRF_nfets_W
            End Get
        End Property
        Private _OrigemBaseCalcIRRF_nfets_W As AggregateParameter = Nothing
        #End Region	

        #Region "ValIRRF_nfets"
        ''' <summary>
        ''' Returns the same ValIRRF_nfets parameter on every read, fetched once from the tear-off.
        ''' </summary>
        Public ReadOnly Property ValIRRF_nfets() As AggregateParameter
            Get
                If _ValIRRF_nfets_W Is Nothing Then
                    _ValIRRF_nfets_W = TearOff.ValIRRF_nfets
                End If
                Return _ValIRRF_nfets_W
            End Get
        End Property
        Private _ValIRRF_nfets_W As AggregateParameter = Nothing
        #End Region	

        #Region "DeduzirNfIRRF_nfets"
        ''' <summary>
        ''' Lazily fetches and caches DeduzirNfIRRF_nfets, following the same pattern as the
        ''' properties above.
        ''' </summary>
        Public ReadOnly Property DeduzirNfIRRF_nfets() As AggregateParameter
            Get
                If _DeduzirNfIRRF_nfets_W Is Nothing Then
                    _DeduzirNfIRRF_nfets_W = TearOff.DeduzirNfIRRF_nfets
                End If
                Return _DeduzirNfIRRF_nfets_W
            End Get
        End Property
        Private _DeduzirNfIRRF_nfets_W As AggregateParameter = Nothing
        #End Region	

        #Region "PorcPIS_nfets"
        ''' <summary>
        ''' Caches PorcPIS_nfets from TearOff on first read and returns that instance afterwards.
        ''' </summary>
        Public ReadOnly Property PorcPIS_nfets() As AggregateParameter
            Get
                If _PorcPIS_nfets_W Is Nothing Then
                    _PorcPIS_nfets_W = TearOff.PorcPIS_nfets
                End If
                Return _PorcPIS_nfets_W
            End Get
        End Property
        Private _PorcPIS_nfets_W As AggregateParameter = Nothing
        #End Region	

        ''' <summary>
        ''' Cache fields for the remaining _nfets columns, named after each column plus _W. Each is
        ''' typed AggregateParameter and starts as Nothing, the state the caching getters above
        ''' treat as not yet fetched.
        ''' </summary>
        Private _OrigemBaseCalcPIS_nfets_W As AggregateParameter = Nothing
        Private _ValPIS_nfets_W As AggregateParameter = Nothing
        Private _DeduzirNfPIS_nfets_W As AggregateParameter = Nothing
        Private _PorcCOFINS_nfets_W As AggregateParameter = Nothing
        Private _OrigemBaseCalcCOFINS_nfets_W As AggregateParameter = Nothing
        Private _ValCOFINS_nfets_W As AggregateParameter = Nothing
        Private _DeduzirNfCOFINS_nfets_W As AggregateParameter = Nothing
        Private _PorcCSSL_nfets_W As AggregateParameter = Nothing
        Private _OrigemBaseCalcCSSL_nfets_W As AggregateParameter = Nothing
        Private _ValCSSL_nfets_W As AggregateParameter = Nothing
        Private _DeduzirNfCSSL_nfets_W As AggregateParameter = Nothing
        Private _PorcINSS_nfets_W As AggregateParameter = Nothing
        Private _OrigemBaseCalcINSS_nfets_W As AggregateParameter = Nothing
        Private _ValINSS_nfets_W As AggregateParameter = Nothing
        Private _DeduzirNfINSS_nfets_W As AggregateParameter = Nothing
        Private _ValBenSociais_nfets_W As AggregateParameter = Nothing
        Private _CodImpostoIRRF_nfets_W As AggregateParameter = Nothing
        Private _CodImpostoPIS_nfets_W As AggregateParameter = Nothing
        Private _CodImpostoCOFINS_nfets_W As AggregateParameter = Nothing
        Private _CodImpostoCSSL_nfets_W As AggregateParameter = Nothing
        Private _CodImpostoINSS_nfets_W As AggregateParameter = Nothing
        Private _CodImpostoISS_nfets_W As AggregateParameter = Nothing
        Private _PorcBaseCalculoISS_nfets_W As AggregateParameter = Nothing
        Private _ValBaseCalculoISS_nfets_W As AggregateParameter = Nothing
        Private _PorcBaseCalculoIRRF_nfets_W As AggregateParameter = Nothing
        Private _ValBaseCalculoIRRF_nfets_W As AggregateParameter = Nothing
        Private _PorcBaseCalculoPIS_nfets_W As AggregateParameter = Nothing
        Private _ValBaseCalculoPIS_nfets_W As AggregateParameter = Nothing
        Private _PorcBaseCalculoCOFINS_nfets_W As AggregateParameter = Nothing
        Private _ValBaseCalculoCOFINS_nfets_W As AggregateParameter = Nothing
        Private _PorcBaseCalculoCSSL_nfets_W As AggregateParameter = Nothing
        Private _ValBaseCalculoCSSL_nfets_W As AggregateParameter = Nothing
        Private _PorcBaseCalculoINSS_nfets_W As AggregateParameter = Nothing
        Private _ValBaseCalculoINSS_nfets_W As AggregateParameter = Nothing
        Private _ValParcDeduzirIRRF_nfets_W As AggregateParameter = Nothing
        Private _ValBasePisCredito_nfets_W As AggregateParameter = Nothing
        Private _ValPisCredito_nfets_W As AggregateParameter = Nothing
        Private _ValBaseCofinsCredito_nfets_W As AggregateParameter = Nothing
        Private _ValCofinsCredito_nfets_W As AggregateParameter = Nothing
        Private _NumCimpISS_nfets_W As AggregateParameter = Nothing
        Private _NumCimpIRRF_nfets_W As AggregateParameter = Nothing
        Private _NumCimpPIS_nfets_W As AggregateParameter = Nothing
        Private _NumCimpCOFINS_nfets_W As AggregateParameter = Nothing
        Private _NumCimpCSLL_nfets_W As AggregateParameter = Nothing
        Private _NumCimpINSS_nfets_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The INSSAdicional group of cache fields, each starting as Nothing.
        ''' </summary>
        Private _OrigemBaseCalcINSSAdicional_nfets_W As AggregateParameter = Nothing
        Private _PorcBaseCalculoINSSAdicional_nfets_W As AggregateParameter = Nothing
        Private _PorcINSSAdicional_nfets_W As AggregateParameter = Nothing
        Private _DeduzirNfINSSAdicional_nfets_W As AggregateParameter = Nothing
        Private _TipoINSSAdicional_nfets_W As AggregateParameter = Nothing
        Private _ValINSSAdicional_nfets_W As AggregateParameter = Nothing
        Private _ValBaseCalculoINSSAdicional_nfets_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Cache fields matching the PossuiDiferencaXML columns filtered by the where tear-off
        ''' above.
        ''' </summary>
        Private _ISSPossuiDiferencaXML_nfets_W As AggregateParameter = Nothing
        Private _IRRFPossuiDiferencaXML_nfets_W As AggregateParameter = Nothing
        Private _PISPossuiDiferencaXML_nfets_W As AggregateParameter = Nothing
        Private _COFINSPossuiDiferencaXML_nfets_W As AggregateParameter = Nothing
        Private _CSLLPossuiDiferencaXML_nfets_W As AggregateParameter = Nothing
        Private _INSSPossuiDiferencaXML_nfets_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Cache fields for the CBS and IBS rate, base, value, Cimp, reduction and code columns,
        ''' the same set the where tear-off exposes above. All start as Nothing.
        ''' </summary>
        Private _PorcCBS_nfets_W As AggregateParameter = Nothing
        Private _PorcCBSEfetiva_nfets_W As AggregateParameter = Nothing
        Private _PorcIBSUF_nfets_W As AggregateParameter = Nothing
        Private _PorcIBSUFEfetiva_nfets_W As AggregateParameter = Nothing
        Private _PorcIBSMunicipio_nfets_W As AggregateParameter = Nothing
        Private _PorcIBSMunicipioEfetiva_nfets_W As AggregateParameter = Nothing
        Private _ValBaseCBSIBS_nfets_W As AggregateParameter = Nothing
        Private _ValCBS_nfets_W As AggregateParameter = Nothing
        Private _ValIBSUF_nfets_W As AggregateParameter = Nothing
        Private _ValIBSMunicipio_nfets_W As AggregateParameter = Nothing
        Private _NumCimpCBS_nfets_W As AggregateParameter = Nothing
        Private _NumCimpIBSUF_nfets_W As AggregateParameter = Nothing
        Private _NumCimpIBSMun_nfets_W As AggregateParameter = Nothing
        Private _PorcentReducaoCBS_nfets_W As AggregateParameter = Nothing
        Private _PorcentReducaoIBS_nfets_W As AggregateParameter = Nothing
        Private _CodImpostoCBS_nfets_W As AggregateParameter = Nothing
        Private _CodImpostoIBSUF_nfets_W As AggregateParameter = Nothing
        Private _CodImpostoIBSMun_nfets_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Set only by the constructor and never reassigned in this class.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Nothing until TearOff is first read; after that it holds this clause's single tear-off.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region	

End Class
