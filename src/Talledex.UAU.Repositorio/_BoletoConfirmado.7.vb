' Builds per-column filters for the _BoletoConfirmado entity's query and keeps each one from being
' added twice. WhereClause holds the entity and exposes one cached WhereParameter property per
' column. On the first read, a property asks the clause's shared TearOffWhereParameter for that
' column. For columns such as SeuNum_Bol through ContaBanco_Bol, the tear-off builds a parameter
' with the Equal operand and registers it with the entity's Query under its QuerySource. Later
' reads return the cached object until WhereClauseReset clears all cached parameters and then
' flushes the query's where parameters.
#Region "Namespaces"

Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Data
#End Region

Partial Public MustInherit Class _BoletoConfirmado
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"

        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off keeps only the owning clause and reaches the entity's Query through it.
            ''' It caches nothing, so every property read below builds and registers a fresh
            ''' parameter. WhereClause.TearOff creates one of these per clause and passes itself in.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                ' Stored for every getter below. A Nothing clause, or a clause whose entity is
                ' Nothing, is not rejected here; it only fails with a null reference when a
                ' property dereferences _clause._entity.Query.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read creates a new Equal parameter for SeuNum_Bol from Parameters.SeuNum_Bol,
            ''' adds it to the entity's Query, then returns it. Reading twice adds two filters on
            ''' the column; WhereClause.SeuNum_Bol wraps this in a cache to avoid that.
            ''' </summary>
            Public ReadOnly Property SeuNum_Bol() As WhereParameter
                Get
                    ' The column name string and the Parameters entry are paired by hand on this
                    ' line. The operand is fixed to Equal when the object is created.
                    Dim where As WhereParameter = New WhereParameter("SeuNum_Bol", Parameters.SeuNum_Bol, WhereParameter.Operand.Equal)
                    ' Registration runs inside a property getter, so merely reading the property
                    ' changes the query. A debugger watch or a log statement that evaluates it
                    ' adds a filter too.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The object returned is the same one that was just passed to
                    ' AddWhereParemeter.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same build-register-return sequence for Banco_Bol. Calling it directly bypasses the
            ''' WhereClause cache, so each call adds another filter.
            ''' </summary>
            Public ReadOnly Property Banco_Bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Banco_Bol", Parameters.Banco_Bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Num_Bol filter, built with Equal and registered before it is returned. Example:
            ''' reading TearOff.Num_Bol three times leads to three AddWhereParemeter calls.
            ''' </summary>
            Public ReadOnly Property Num_Bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Num_Bol", Parameters.Num_Bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumDoc_Bol filter: a new WhereParameter and a new registration on every read.
            ''' </summary>
            Public ReadOnly Property NumDoc_Bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumDoc_Bol", Parameters.NumDoc_Bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Aceite_Bol filter, registered against the entity's current QuerySource at the moment
            ''' of the read.
            ''' </summary>
            Public ReadOnly Property Aceite_Bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Aceite_Bol", Parameters.Aceite_Bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Especie_Bol filter. Like the others, it has no guard against an earlier registration
            ''' of the same column.
            ''' </summary>
            Public ReadOnly Property Especie_Bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Especie_Bol", Parameters.Especie_Bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Carteira_Bol filter built from Parameters.Carteira_Bol with the Equal operand.
            ''' </summary>
            Public ReadOnly Property Carteira_Bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Carteira_Bol", Parameters.Carteira_Bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' EspecieDoc_Bol filter. Each access adds to the query before the caller sees the
            ''' parameter.
            ''' </summary>
            Public ReadOnly Property EspecieDoc_Bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EspecieDoc_Bol", Parameters.EspecieDoc_Bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' AgCodCed_Bol filter, registered unconditionally on every read.
            ''' </summary>
            Public ReadOnly Property AgCodCed_Bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AgCodCed_Bol", Parameters.AgCodCed_Bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NossoNum_Bol filter. The cached WhereClause.NossoNum_Bol reaches this getter only
            ''' once per reset.
            ''' </summary>
            Public ReadOnly Property NossoNum_Bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NossoNum_Bol", Parameters.NossoNum_Bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValDesconto_Bol filter, created with Equal like every column shown here.
            ''' </summary>
            Public ReadOnly Property ValDesconto_Bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValDesconto_Bol", Parameters.ValDesconto_Bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValDeducao_Bol filter. A fresh object and a fresh registration are produced per
            ''' read.
            ''' </summary>
            Public ReadOnly Property ValDeducao_Bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValDeducao_Bol", Parameters.ValDeducao_Bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValMoraMulta_Bol filter built from the matching Parameters entry.
            ''' </summary>
            Public ReadOnly Property ValMoraMulta_Bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValMoraMulta_Bol", Parameters.ValMoraMulta_Bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValAcrescimo_Bol filter, added to the Query before it is returned.
            ''' </summary>
            Public ReadOnly Property ValAcrescimo_Bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValAcrescimo_Bol", Parameters.ValAcrescimo_Bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValCobrado_Bol filter. Reading it directly and then through
            ''' WhereClause.ValCobrado_Bol registers it twice, because the cache only sees its own
            ''' call.
            ''' </summary>
            Public ReadOnly Property ValCobrado_Bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCobrado_Bol", Parameters.ValCobrado_Bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValDoc_Bol filter with the Equal operand, registered on each read.
            ''' </summary>
            Public ReadOnly Property ValDoc_Bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValDoc_Bol", Parameters.ValDoc_Bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataCorrecao_Bol filter. As with the others, the comparison is Equal at creation.
            ''' </summary>
            Public ReadOnly Property DataCorrecao_Bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCorrecao_Bol", Parameters.DataCorrecao_Bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' UsoBanco_Bol filter, registered against the entity's QuerySource.
            ''' </summary>
            Public ReadOnly Property UsoBanco_Bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsoBanco_Bol", Parameters.UsoBanco_Bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ClienteVen_Bol filter: a new parameter each time, added to the query first.
            ''' </summary>
            Public ReadOnly Property ClienteVen_Bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ClienteVen_Bol", Parameters.ClienteVen_Bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Empresa_Bol filter, built from Parameters.Empresa_Bol.
            ''' </summary>
            Public ReadOnly Property Empresa_Bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Empresa_Bol", Parameters.Empresa_Bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ContaBanco_Bol filter. It follows the same build, register and return order as every
            ''' tear-off property above.
            ''' </summary>
            Public ReadOnly Property ContaBanco_Bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ContaBanco_Bol", Parameters.ContaBanco_Bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The only state the tear-off holds. It is set once by the constructor and used to
            ''' reach _entity.Query and _entity.QuerySource.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The entity supplies the Query and QuerySource used by every registration and by the
        ''' flush in WhereClauseReset. Nothing is built here; the tear-off and all column parameters
        ''' are created lazily.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Lazily creates a single TearOffWhereParameter for this clause. It holds only the clause
        ''' reference, so one instance serves every column property, and WhereClauseReset leaves it
        ''' in place.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    ' The clause passes itself in, so the tear-off registers on this clause's
                    ' entity.
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' First read: _SeuNum_Bol_W is Nothing, so TearOff.SeuNum_Bol builds and registers the
        ''' filter, and the result is cached. Later reads return the cached object and do not call
        ''' AddWhereParemeter again. Example: reading SeuNum_Bol twice gives one registration, not
        ''' two.
        ''' </summary>
        Public ReadOnly Property SeuNum_Bol() As WhereParameter
            Get
                If _SeuNum_Bol_W Is Nothing Then
                    _SeuNum_Bol_W = TearOff.SeuNum_Bol
                End If
                Return _SeuNum_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Banco_Bol filter. Only the first read after construction or reset reaches the
        ''' tear-off.
        ''' </summary>
        Public ReadOnly Property Banco_Bol() As WhereParameter
            Get
                If _Banco_Bol_W Is Nothing Then
                    _Banco_Bol_W = TearOff.Banco_Bol
                End If
                Return _Banco_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Num_Bol filter. Repeated reads return the same object.
        ''' </summary>
        Public ReadOnly Property Num_Bol() As WhereParameter
            Get
                If _Num_Bol_W Is Nothing Then
                    _Num_Bol_W = TearOff.Num_Bol
                End If
                Return _Num_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached NumDoc_Bol filter. The cache field goes back to Nothing only through
        ''' WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property NumDoc_Bol() As WhereParameter
            Get
                If _NumDoc_Bol_W Is Nothing Then
                    _NumDoc_Bol_W = TearOff.NumDoc_Bol
                End If
                Return _NumDoc_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Aceite_Bol filter, registered at most once per reset cycle.
        ''' </summary>
        Public ReadOnly Property Aceite_Bol() As WhereParameter
            Get
                If _Aceite_Bol_W Is Nothing Then
                    _Aceite_Bol_W = TearOff.Aceite_Bol
                End If
                Return _Aceite_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Especie_Bol filter, with the same lazy check against Nothing as the other
        ''' columns.
        ''' </summary>
        Public ReadOnly Property Especie_Bol() As WhereParameter
            Get
                If _Especie_Bol_W Is Nothing Then
                    _Especie_Bol_W = TearOff.Especie_Bol
                End If
                Return _Especie_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Carteira_Bol filter. After a reset, the next read registers a new parameter.
        ''' </summary>
        Public ReadOnly Property Carteira_Bol() As WhereParameter
            Get
                If _Carteira_Bol_W Is Nothing Then
                    _Carteira_Bol_W = TearOff.Carteira_Bol
                End If
                Return _Carteira_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached EspecieDoc_Bol filter obtained from the tear-off on first read.
        ''' </summary>
        Public ReadOnly Property EspecieDoc_Bol() As WhereParameter
            Get
                If _EspecieDoc_Bol_W Is Nothing Then
                    _EspecieDoc_Bol_W = TearOff.EspecieDoc_Bol
                End If
                Return _EspecieDoc_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached AgCodCed_Bol filter. No column is registered until its property is first read.
        ''' </summary>
        Public ReadOnly Property AgCodCed_Bol() As WhereParameter
            Get
                If _AgCodCed_Bol_W Is Nothing Then
                    _AgCodCed_Bol_W = TearOff.AgCodCed_Bol
                End If
                Return _AgCodCed_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached NossoNum_Bol filter. Repeated reads do not add to the query.
        ''' </summary>
        Public ReadOnly Property NossoNum_Bol() As WhereParameter
            Get
                If _NossoNum_Bol_W Is Nothing Then
                    _NossoNum_Bol_W = TearOff.NossoNum_Bol
                End If
                Return _NossoNum_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValDesconto_Bol filter, registered on the first read only.
        ''' </summary>
        Public ReadOnly Property ValDesconto_Bol() As WhereParameter
            Get
                If _ValDesconto_Bol_W Is Nothing Then
                    _ValDesconto_Bol_W = TearOff.ValDesconto_Bol
                End If
                Return _ValDesconto_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValDeducao_Bol filter. Its lifetime matches the clause until reset.
        ''' </summary>
        Public ReadOnly Property ValDeducao_Bol() As WhereParameter
            Get
                If _ValDeducao_Bol_W Is Nothing Then
                    _ValDeducao_Bol_W = TearOff.ValDeducao_Bol
                End If
                Return _ValDeducao_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValMoraMulta_Bol filter, obtained once from the tear-off.
        ''' </summary>
        Public ReadOnly Property ValMoraMulta_Bol() As WhereParameter
            Get
                If _ValMoraMulta_Bol_W Is Nothing Then
                    _ValMoraMulta_Bol_W = TearOff.ValMoraMulta_Bol
                End If
                Return _ValMoraMulta_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValAcrescimo_Bol filter. Later reads return the stored reference.
        ''' </summary>
        Public ReadOnly Property ValAcrescimo_Bol() As WhereParameter
            Get
                If _ValAcrescimo_Bol_W Is Nothing Then
                    _ValAcrescimo_Bol_W = TearOff.ValAcrescimo_Bol
                End If
                Return _ValAcrescimo_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValCobrado_Bol filter, registered once per reset cycle.
        ''' </summary>
        Public ReadOnly Property ValCobrado_Bol() As WhereParameter
            Get
                If _ValCobrado_Bol_W Is Nothing Then
                    _ValCobrado_Bol_W = TearOff.ValCobrado_Bol
                End If
                Return _ValCobrado_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValDoc_Bol filter. Only the first read reaches the tear-off.
        ''' </summary>
        Public ReadOnly Property ValDoc_Bol() As WhereParameter
            Get
                If _ValDoc_Bol_W Is Nothing Then
                    _ValDoc_Bol_W = TearOff.ValDoc_Bol
                End If
                Return _ValDoc_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached DataCorrecao_Bol filter, with the same lazy-registration rule.
        ''' </summary>
        Public ReadOnly Property DataCorrecao_Bol() As WhereParameter
            Get
                If _DataCorrecao_Bol_W Is Nothing Then
                    _DataCorrecao_Bol_W = TearOff.DataCorrecao_Bol
                End If
                Return _DataCorrecao_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached UsoBanco_Bol filter. The first read both creates and registers it.
        ''' </summary>
        Public ReadOnly Property UsoBanco_Bol() As WhereParameter
            Get
                If _UsoBanco_Bol_W Is Nothing Then
                    _UsoBanco_Bol_W = TearOff.UsoBanco_Bol
                End If
                Return _UsoBanco_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ClienteVen_Bol filter, reused until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property ClienteVen_Bol() As WhereParameter
            Get
                If _ClienteVen_Bol_W Is Nothing Then
                    _ClienteVen_Bol_W = TearOff.ClienteVen_Bol
                End If
                Return _ClienteVen_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Empresa_Bol filter. A second read does not touch the Query.
        ''' </summary>
        Public ReadOnly Property Empresa_Bol() As WhereParameter
            Get
                If _Empresa_Bol_W Is Nothing Then
                    _Empresa_Bol_W = TearOff.Empresa_Bol
                End If
                Return _Empresa_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ContaBanco_Bol filter obtained from TearOff.ContaBanco_Bol on first read.
        ''' </summary>
        Public ReadOnly Property ContaBanco_Bol() As WhereParameter
            Get
                If _ContaBanco_Bol_W Is Nothing Then
                    _ContaBanco_Bol_W = TearOff.ContaBanco_Bol
                End If
                Return _ContaBanco_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached BoletoParcial_Bol filter. Like the columns above, the first read delegates to the
        ''' tear-off and the result is kept in its own field.
        ''' </summary>
        Public ReadOnly Property BoletoParcial_Bol() As WhereParameter
            Get
                If _BoletoParcial_Bol_W Is Nothing Then
                    _BoletoParcial_Bol_W = TearOff.BoletoParcial_Bol
                End If
                Return _BoletoParcial_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached LinhaDigitavel_Bol filter, fetched from the tear-off once and then reused.
        ''' </summary>
        Public ReadOnly Property LinhaDigitavel_Bol() As WhereParameter
            Get
                If _LinhaDigitavel_Bol_W Is Nothing Then
                    _LinhaDigitavel_Bol_W = TearOff.LinhaDigitavel_Bol
                End If
                Return _LinhaDigitavel_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached DataEmis_Bol filter. The field is cleared by WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property DataEmis_Bol() As WhereParameter
            Get
                If _DataEmis_Bol_W Is Nothing Then
                    _DataEmis_Bol_W = TearOff.DataEmis_Bol
                End If
                Return _DataEmis_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached DataGera_Bol filter, obtained lazily through TearOff.
        ''' </summary>
        Public ReadOnly Property DataGera_Bol() As WhereParameter
            Get
                If _DataGera_Bol_W Is Nothing Then
                    _DataGera_Bol_W = TearOff.DataGera_Bol
                End If
                Return _DataGera_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached NumArq_Bol filter. Repeated reads return the same object.
        ''' </summary>
        Public ReadOnly Property NumArq_Bol() As WhereParameter
            Get
                If _NumArq_Bol_W Is Nothing Then
                    _NumArq_Bol_W = TearOff.NumArq_Bol
                End If
                Return _NumArq_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached LocalPgto_Bol filter, delegated to the tear-off on first read only.
        ''' </summary>
        Public ReadOnly Property LocalPgto_Bol() As WhereParameter
            Get
                If _LocalPgto_Bol_W Is Nothing Then
                    _LocalPgto_Bol_W = TearOff.LocalPgto_Bol
                End If
                Return _LocalPgto_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Instrucao_Bol filter. The check against Nothing decides whether the tear-off is
        ''' consulted.
        ''' </summary>
        Public ReadOnly Property Instrucao_Bol() As WhereParameter
            Get
                If _Instrucao_Bol_W Is Nothing Then
                    _Instrucao_Bol_W = TearOff.Instrucao_Bol
                End If
                Return _Instrucao_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached CampoLivre_Bol filter, reused until reset.
        ''' </summary>
        Public ReadOnly Property CampoLivre_Bol() As WhereParameter
            Get
                If _CampoLivre_Bol_W Is Nothing Then
                    _CampoLivre_Bol_W = TearOff.CampoLivre_Bol
                End If
                Return _CampoLivre_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached DataVenc_Bol filter, fetched once through TearOff.
        ''' </summary>
        Public ReadOnly Property DataVenc_Bol() As WhereParameter
            Get
                If _DataVenc_Bol_W Is Nothing Then
                    _DataVenc_Bol_W = TearOff.DataVenc_Bol
                End If
                Return _DataVenc_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValDiaAtraso_Bol filter. Later reads skip the tear-off.
        ''' </summary>
        Public ReadOnly Property ValDiaAtraso_Bol() As WhereParameter
            Get
                If _ValDiaAtraso_Bol_W Is Nothing Then
                    _ValDiaAtraso_Bol_W = TearOff.ValDiaAtraso_Bol
                End If
                Return _ValDiaAtraso_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValMultaAtraso_Bol filter, with the same lazy pattern.
        ''' </summary>
        Public ReadOnly Property ValMultaAtraso_Bol() As WhereParameter
            Get
                If _ValMultaAtraso_Bol_W Is Nothing Then
                    _ValMultaAtraso_Bol_W = TearOff.ValMultaAtraso_Bol
                End If
                Return _ValMultaAtraso_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached InstrucaoImp_Bol filter, obtained on first read.
        ''' </summary>
        Public ReadOnly Property InstrucaoImp_Bol() As WhereParameter
            Get
                If _InstrucaoImp_Bol_W Is Nothing Then
                    _InstrucaoImp_Bol_W = TearOff.InstrucaoImp_Bol
                End If
                Return _InstrucaoImp_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached StatusBanco_Bol filter. The stored reference is returned after the first read.
        ''' </summary>
        Public ReadOnly Property StatusBanco_Bol() As WhereParameter
            Get
                If _StatusBanco_Bol_W Is Nothing Then
                    _StatusBanco_Bol_W = TearOff.StatusBanco_Bol
                End If
                Return _StatusBanco_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached CedenteRemessa_bol filter. The field name keeps the lowercase suffix used by the
        ''' column property.
        ''' </summary>
        Public ReadOnly Property CedenteRemessa_bol() As WhereParameter
            Get
                If _CedenteRemessa_bol_W Is Nothing Then
                    _CedenteRemessa_bol_W = TearOff.CedenteRemessa_bol
                End If
                Return _CedenteRemessa_bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached EnviaPorEmail_bol filter, fetched once per reset cycle.
        ''' </summary>
        Public ReadOnly Property EnviaPorEmail_bol() As WhereParameter
            Get
                If _EnviaPorEmail_bol_W Is Nothing Then
                    _EnviaPorEmail_bol_W = TearOff.EnviaPorEmail_bol
                End If
                Return _EnviaPorEmail_bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached DataEnvioPorEmail_bol filter, delegated on first read.
        ''' </summary>
        Public ReadOnly Property DataEnvioPorEmail_bol() As WhereParameter
            Get
                If _DataEnvioPorEmail_bol_W Is Nothing Then
                    _DataEnvioPorEmail_bol_W = TearOff.DataEnvioPorEmail_bol
                End If
                Return _DataEnvioPorEmail_bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached TipoCobranca_bol filter. Repeated reads return the same object.
        ''' </summary>
        Public ReadOnly Property TipoCobranca_bol() As WhereParameter
            Get
                If _TipoCobranca_bol_W Is Nothing Then
                    _TipoCobranca_bol_W = TearOff.TipoCobranca_bol
                End If
                Return _TipoCobranca_bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached DataReenvioPorEmail_bol filter, obtained lazily.
        ''' </summary>
        Public ReadOnly Property DataReenvioPorEmail_bol() As WhereParameter
            Get
                If _DataReenvioPorEmail_bol_W Is Nothing Then
                    _DataReenvioPorEmail_bol_W = TearOff.DataReenvioPorEmail_bol
                End If
                Return _DataReenvioPorEmail_bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached EmpresaPcb_bol filter, reused until reset.
        ''' </summary>
        Public ReadOnly Property EmpresaPcb_bol() As WhereParameter
            Get
                If _EmpresaPcb_bol_W Is Nothing Then
                    _EmpresaPcb_bol_W = TearOff.EmpresaPcb_bol
                End If
                Return _EmpresaPcb_bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached NumPcb_bol filter. Only the first read reaches TearOff.
        ''' </summary>
        Public ReadOnly Property NumPcb_bol() As WhereParameter
            Get
                If _NumPcb_bol_W Is Nothing Then
                    _NumPcb_bol_W = TearOff.NumPcb_bol
                End If
                Return _NumPcb_bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Origem_bol filter, with the same check against Nothing.
        ''' </summary>
        Public ReadOnly Property Origem_bol() As WhereParameter
            Get
                If _Origem_bol_W Is Nothing Then
                    _Origem_bol_W = TearOff.Origem_bol
                End If
                Return _Origem_bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Agencia_bol filter, fetched once per reset cycle.
        ''' </summary>
        Public ReadOnly Property Agencia_bol() As WhereParameter
            Get
                If _Agencia_bol_W Is Nothing Then
                    _Agencia_bol_W = TearOff.Agencia_bol
                End If
                Return _Agencia_bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Convenio_bol filter. Later reads return the stored reference.
        ''' </summary>
        Public ReadOnly Property Convenio_bol() As WhereParameter
            Get
                If _Convenio_bol_W Is Nothing Then
                    _Convenio_bol_W = TearOff.Convenio_bol
                End If
                Return _Convenio_bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached TipoInsc_bol filter, delegated to the tear-off on first read.
        ''' </summary>
        Public ReadOnly Property TipoInsc_bol() As WhereParameter
            Get
                If _TipoInsc_bol_W Is Nothing Then
                    _TipoInsc_bol_W = TearOff.TipoInsc_bol
                End If
                Return _TipoInsc_bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached CGC_bol filter, used as it stands and reused until reset.
        ''' </summary>
        Public ReadOnly Property CGC_bol() As WhereParameter
            Get
                If _CGC_bol_W Is Nothing Then
                    _CGC_bol_W = TearOff.CGC_bol
                End If
                Return _CGC_bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached RegistroOnLine_Bol filter, obtained lazily.
        ''' </summary>
        Public ReadOnly Property RegistroOnLine_Bol() As WhereParameter
            Get
                If _RegistroOnLine_Bol_W Is Nothing Then
                    _RegistroOnLine_Bol_W = TearOff.RegistroOnLine_Bol
                End If
                Return _RegistroOnLine_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached OrigemBoleto_bol filter, a separate property and cache field from Origem_bol.
        ''' </summary>
        Public ReadOnly Property OrigemBoleto_bol() As WhereParameter
            Get
                If _OrigemBoleto_bol_W Is Nothing Then
                    _OrigemBoleto_bol_W = TearOff.OrigemBoleto_bol
                End If
                Return _OrigemBoleto_bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached DataAlt_bol filter, fetched once through TearOff.
        ''' </summary>
        Public ReadOnly Property DataAlt_bol() As WhereParameter
            Get
                If _DataAlt_bol_W Is Nothing Then
                    _DataAlt_bol_W = TearOff.DataAlt_bol
                End If
                Return _DataAlt_bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Ididc_bol filter. Repeated reads skip the tear-off.
        ''' </summary>
        Public ReadOnly Property Ididc_bol() As WhereParameter
            Get
                If _Ididc_bol_W Is Nothing Then
                    _Ididc_bol_W = TearOff.Ididc_bol
                End If
                Return _Ididc_bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached BoletoBase64_bol filter, delegated on first read.
        ''' </summary>
        Public ReadOnly Property BoletoBase64_bol() As WhereParameter
            Get
                If _BoletoBase64_bol_W Is Nothing Then
                    _BoletoBase64_bol_W = TearOff.BoletoBase64_bol
                End If
                Return _BoletoBase64_bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached IdUnicoIntermediario_bol filter, reused until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property IdUnicoIntermediario_bol() As WhereParameter
            Get
                If _IdUnicoIntermediario_bol_W Is Nothing Then
                    _IdUnicoIntermediario_bol_W = TearOff.IdUnicoIntermediario_bol
                End If
                Return _IdUnicoIntermediario_bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached CodigoDeBarras_Bol filter, obtained once per reset cycle.
        ''' </summary>
        Public ReadOnly Property CodigoDeBarras_Bol() As WhereParameter
            Get
                If _CodigoDeBarras_Bol_W Is Nothing Then
                    _CodigoDeBarras_Bol_W = TearOff.CodigoDeBarras_Bol
                End If
                Return _CodigoDeBarras_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Cached IdUnicoCancelamento_bol filter. It is the last column property and the last field
        ''' cleared by WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property IdUnicoCancelamento_bol() As WhereParameter
            Get
                If _IdUnicoCancelamento_bol_W Is Nothing Then
                    _IdUnicoCancelamento_bol_W = TearOff.IdUnicoCancelamento_bol
                End If
                Return _IdUnicoCancelamento_bol_W
            End Get
        End Property


        ''' <summary>
        ''' Both halves of this reset are needed. Clearing only the caches would let the next reads
        ''' add new filters beside those the Query still holds. Flushing only the Query would leave
        ''' cached parameters that later reads return without registering them again. Any new column
        ''' property needs its cache field cleared here as well.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Setting a cache field to Nothing makes the next read of its property go through
            ' TearOff and register again.
            _SeuNum_Bol_W = Nothing

            _Banco_Bol_W = Nothing

            _Num_Bol_W = Nothing

            _NumDoc_Bol_W = Nothing

            _Aceite_Bol_W = Nothing

            _Especie_Bol_W = Nothing

            _Carteira_Bol_W = Nothing

            _EspecieDoc_Bol_W = Nothing

            _AgCodCed_Bol_W = Nothing

            _NossoNum_Bol_W = Nothing

            _ValDesconto_Bol_W = Nothing

            _ValDeducao_Bol_W = Nothing

            _ValMoraMulta_Bol_W = Nothing

            _ValAcrescimo_Bol_W = Nothing

            _ValCobrado_Bol_W = Nothing

            _ValDoc_Bol_W = Nothing

            _DataCorrecao_Bol_W = Nothing

            _UsoBanco_Bol_W = Nothing

            _ClienteVen_Bol_W = Nothing

            _Empresa_Bol_W = Nothing

            _ContaBanco_Bol_W = Nothing

            _BoletoParcial_Bol_W = Nothing

            ' The clearing order among fields does not matter; each field is independent of the
            ' others.
            _LinhaDigitavel_Bol_W = Nothing

            _DataEmis_Bol_W = Nothing

            _DataGera_Bol_W = Nothing

            _NumArq_Bol_W = Nothing

            _LocalPgto_Bol_W = Nothing

            _Instrucao_Bol_W = Nothing

            _CampoLivre_Bol_W = Nothing

            _DataVenc_Bol_W = Nothing

            _ValDiaAtraso_Bol_W = Nothing

            _ValMultaAtraso_Bol_W = Nothing

            _InstrucaoImp_Bol_W = Nothing

            _StatusBanco_Bol_W = Nothing

            _CedenteRemessa_bol_W = Nothing

            _EnviaPorEmail_bol_W = Nothing

            _DataEnvioPorEmail_bol_W = Nothing

            _TipoCobranca_bol_W = Nothing

            _DataReenvioPorEmail_bol_W = Nothing

            _EmpresaPcb_bol_W = Nothing

            _NumPcb_bol_W = Nothing

            _Origem_bol_W = Nothing

            _Agencia_bol_W = Nothing

            _Convenio_bol_W = Nothing

            _TipoInsc_bol_W = Nothing

            _CGC_bol_W = Nothing

            _RegistroOnLine_Bol_W = Nothing

            _OrigemBoleto_bol_W = Nothing

            _DataAlt_bol_W = Nothing

            _Ididc_bol_W = Nothing

            _BoletoBase64_bol_W = Nothing

            _IdUnicoIntermediario_bol_W = Nothing

            _CodigoDeBarras_Bol_W = Nothing

            ' Once this line runs, every column cache field has been cleared and the flush is all
            ' that remains.
            _IdUnicoCancelamento_bol_W = Nothing

            ' The flush runs after all caches are cleared. The tear-off instance is kept, because
            ' it holds only the clause reference.
            Me._entity.Query.FlushWhereParameters()

        End Sub

    End Class
#End Region

End Class
