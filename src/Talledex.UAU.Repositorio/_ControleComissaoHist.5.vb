' Builds per-column equality filters for _ControleComissaoHist and registers them on the query of
' a BusinessEntity; it also declares a nested MyFields holder whose properties are typed as
' UAUADODB.Field. A read of a WhereClause column property asks a lazily created
' TearOffWhereParameter for a new WhereParameter. The tear-off builds it from a column name, the
' matching Parameters entry and the Equal operand, adds it to the entity's Query under the current
' QuerySource, and returns it for the clause to cache. The clause and its tear-off share one piece
' of state: the BusinessEntity passed to the WhereClause constructor, which the tear-off reaches
' through its back reference to the clause. Filters build up in that Query until WhereClauseReset
' empties both the per-column cache and the query's WHERE list, after which reads start
' registering fresh parameters.
#Region "Usings"

Imports Talledex.UAU.DAL
Imports UAUADODB

#End Region

Partial Public MustInherit Class _ControleComissaoHist
    Inherits SqlClientEntity

#Region " Fields "
    Partial Private Class MyFields

        ''' <summary>
        ''' Each property holds a UAUADODB.Field, the ADO field object for a column, not the
        ''' column's value itself; with ADO the value is reached through that object.
        ''' </summary>
        Public Property DataCancelou_ctrc As UAUADODB.Field
        Public Property Obs_ctrc As UAUADODB.Field
        Public Property Anexos_ctrc As UAUADODB.Field
        Public Property EmpresaProc_ctrc As UAUADODB.Field
        Public Property ObraProc_ctrc As UAUADODB.Field
        Public Property DataAcrescimo_ctrc As UAUADODB.Field
        Public Property UsrAcrescimo_ctrc As UAUADODB.Field
        Public Property ValAcrescimo_ctrc As UAUADODB.Field
        Public Property DataDesconto_ctrc As UAUADODB.Field
        Public Property UsrDesconto_ctrc As UAUADODB.Field
        Public Property ValDesconto_ctrc As UAUADODB.Field
        Public Property PgtoDireto_ctrc As UAUADODB.Field
        Public Property TipoLanc_ctrc As UAUADODB.Field
        Public Property NumRecibo_ctrc As UAUADODB.Field
        Public Property UsrLiberacao_ctrc As UAUADODB.Field
        Public Property EmpresaBanco_ctrc As UAUADODB.Field
        Public Property NumeroBanco_ctrc As UAUADODB.Field
        Public Property ContaBanco_ctrc As UAUADODB.Field
        Public Property DataPrevPgto_ctrc As UAUADODB.Field
        Public Property NumParc_ctrc As UAUADODB.Field
        ''' <summary>
        ''' From here on the names end in _ctc rather than _ctrc, and the WhereClause members for
        ''' these columns use the same _ctc spelling, so renaming one of these columns has to touch
        ''' both places.
        ''' </summary>
        Public Property NumParcGer_ctc As UAUADODB.Field
        Public Property TipoPar_ctc As UAUADODB.Field
        Public Property StatusEscritura_ctc As UAUADODB.Field

    End Class  'MyFields
#End Region

#Region " Where Clause "
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class WhereClause

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Holds the owning clause so each filter can reach the entity's Query and QuerySource
            ''' through it. A clause built with a Nothing entity fails only later, with a
            ''' NullReferenceException on the first filter read.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                ' Only the clause is stored; _entity is read through it on every filter read
                ' rather than captured here.
                Me._clause = clause
            End Sub

#Region "Custom"

#Region "WhereParameter TearOff's"
            ''' <summary>
            ''' Every read of a property here builds a new WhereParameter and adds it to the query.
            ''' Reading the same property twice adds the condition twice. Read through the cached
            ''' WhereClause properties unless a second term on the same column is wanted.
            ''' </summary>
            Public ReadOnly Property NumVhist_ctrc() As WhereParameter
                Get
                    ' The column name string and the Parameters entry must name the same column.
                    ' The operand starts as Equal.
                    Dim where As WhereParameter = New WhereParameter("NumVhist_ctrc", Parameters.NumVhist_ctrc, WhereParameter.Operand.Equal)
                    ' The parameter is registered against the entity's QuerySource as it stands at
                    ' the moment of the read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Returning the object just passed to AddWhereParemeter lets the caller set
                    ' the value or operand on the instance it has just registered.
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumComissao_ctrc() As WhereParameter
                Get
                    ' Reading TearOff.NumComissao_ctrc twice gives two equality terms on
                    ' NumComissao_ctrc in the same query, each its own WhereParameter with its own
                    ' value to set.
                    Dim where As WhereParameter = New WhereParameter("NumComissao_ctrc", Parameters.NumComissao_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_ctrc() As WhereParameter
                Get
                    ' This property and the ones after it differ from NumVhist_ctrc only in the
                    ' column string and the Parameters member, so copying one to add a column
                    ' means changing both names together.
                    Dim where As WhereParameter = New WhereParameter("Empresa_ctrc", Parameters.Empresa_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Obra_ctrc", Parameters.Obra_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVenda_ctrc() As WhereParameter
                Get
                    ' The operand starts as Equal, and these properties take no arguments, so a
                    ' caller who wants another comparison changes it on the returned object.
                    Dim where As WhereParameter = New WhereParameter("NumVenda_ctrc", Parameters.NumVenda_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodPes_ctrc", Parameters.CodPes_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCargo_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodCargo_ctrc", Parameters.CodCargo_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValComissao_ctrc() As WhereParameter
                Get
                    ' A new WhereParameter is created even when an identical term is already in
                    ' the query; nothing here checks the query's existing parameters before adding
                    ' one.
                    Dim where As WhereParameter = New WhereParameter("ValComissao_ctrc", Parameters.ValComissao_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPgto_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataPgto_ctrc", Parameters.DataPgto_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

#End Region  'WhereParameter TearOff's

#End Region

            ''' <summary>
            ''' Set once in the constructor and never replaced, so every filter made by this
            ''' tear-off goes into the same entity's query.
            ''' </summary>
            Private _clause As WhereClause

        End Class  'TearOffWhereParameter

#End Region


#Region "WhereParameter Properties"
#Region "Custom"

        ''' <summary>
        ''' The first read creates the parameter through TearOff and adds it to the query. Later
        ''' reads return that same instance, so the column appears once in the WHERE clause. For
        ''' example, reading NumVhist_ctrc three times and then setting its value still gives one
        ''' condition, not three.
        ''' </summary>
        Public ReadOnly Property NumVhist_ctrc() As WhereParameter
            Get
                ' Nothing is the only state that triggers creation, so the first read after
                ' construction or after WhereClauseReset registers a parameter and every later
                ' read before the next reset does not.
                If _NumVhist_ctrc_W Is Nothing Then
                    ' Reading TearOff.NumVhist_ctrc is what adds the parameter to the query; the
                    ' assignment only keeps the reference for later reads.
                    _NumVhist_ctrc_W = TearOff.NumVhist_ctrc
                End If
                Return _NumVhist_ctrc_W
            End Get
        End Property
        ''' <summary>
        ''' Nothing means this column has no parameter in the query yet. WhereClauseReset sets it
        ''' back to Nothing.
        ''' </summary>
        Private _NumVhist_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property NumComissao_ctrc() As WhereParameter
            Get
                ' Worked case: the first read finds _NumComissao_ctrc_W Nothing, so the tear-off
                ' adds parameter P1 and it is cached. A second read returns P1 and adds nothing.
                ' After WhereClauseReset the field is Nothing again, and the next read adds a new
                ' P2.
                If _NumComissao_ctrc_W Is Nothing Then
                    _NumComissao_ctrc_W = TearOff.NumComissao_ctrc
                End If
                Return _NumComissao_ctrc_W
            End Get
        End Property
        Private _NumComissao_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property Empresa_ctrc() As WhereParameter
            Get
                ' The field tested, the field assigned and the tear-off member must all refer to
                ' Empresa_ctrc; pairing one column's cache with another column's tear-off member
                ' would register the wrong column.
                If _Empresa_ctrc_W Is Nothing Then
                    _Empresa_ctrc_W = TearOff.Empresa_ctrc
                End If
                Return _Empresa_ctrc_W
            End Get
        End Property
        Private _Empresa_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property Obra_ctrc() As WhereParameter
            Get
                If _Obra_ctrc_W Is Nothing Then
                    _Obra_ctrc_W = TearOff.Obra_ctrc
                End If
                Return _Obra_ctrc_W
            End Get
        End Property
        Private _Obra_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property NumVenda_ctrc() As WhereParameter
            Get
                If _NumVenda_ctrc_W Is Nothing Then
                    _NumVenda_ctrc_W = TearOff.NumVenda_ctrc
                End If
                Return _NumVenda_ctrc_W
            End Get
        End Property
        Private _NumVenda_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property CodPes_ctrc() As WhereParameter
            Get
                ' Mixing access paths adds duplicates. Reading TearOff.CodPes_ctrc once and then
                ' this property once puts two CodPes_ctrc terms into the query, because this cache
                ' does not see parameters the tear-off made directly.
                If _CodPes_ctrc_W Is Nothing Then
                    _CodPes_ctrc_W = TearOff.CodPes_ctrc
                End If
                Return _CodPes_ctrc_W
            End Get
        End Property
        Private _CodPes_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property CodCargo_ctrc() As WhereParameter
            Get
                If _CodCargo_ctrc_W Is Nothing Then
                    _CodCargo_ctrc_W = TearOff.CodCargo_ctrc
                End If
                Return _CodCargo_ctrc_W
            End Get
        End Property
        Private _CodCargo_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property ValComissao_ctrc() As WhereParameter
            Get
                If _ValComissao_ctrc_W Is Nothing Then
                    _ValComissao_ctrc_W = TearOff.ValComissao_ctrc
                End If
                Return _ValComissao_ctrc_W
            End Get
        End Property
        Private _ValComissao_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property DataPgto_ctrc() As WhereParameter
            Get
                ' Example: after setting a value on DataPgto_ctrc, calling WhereClauseReset and
                ' reading DataPgto_ctrc again, the value set earlier sits on the flushed object
                ' and not on the new one, so it must be set again if the filter is still wanted.
                If _DataPgto_ctrc_W Is Nothing Then
                    _DataPgto_ctrc_W = TearOff.DataPgto_ctrc
                End If
                Return _DataPgto_ctrc_W
            End Get
        End Property
        Private _DataPgto_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property PorcentVenda_ctrc() As WhereParameter
            Get
                If _PorcentVenda_ctrc_W Is Nothing Then
                    _PorcentVenda_ctrc_W = TearOff.PorcentVenda_ctrc
                End If
                Return _PorcentVenda_ctrc_W
            End Get
        End Property
        Private _PorcentVenda_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property Status_ctrc() As WhereParameter
            Get
                If _Status_ctrc_W Is Nothing Then
                    _Status_ctrc_W = TearOff.Status_ctrc
                End If
                Return _Status_ctrc_W
            End Get
        End Property
        Private _Status_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property GerarProcesso_ctrc() As WhereParameter
            Get
                If _GerarProcesso_ctrc_W Is Nothing Then
                    _GerarProcesso_ctrc_W = TearOff.GerarProcesso_ctrc
                End If
                Return _GerarProcesso_ctrc_W
            End Get
        End Property
        Private _GerarProcesso_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property NumProc_ctrc() As WhereParameter
            Get
                ' Each column keeps its own cached field, so filling _NumProc_ctrc_W has no effect
                ' on whether any other column's property registers a parameter.
                If _NumProc_ctrc_W Is Nothing Then
                    _NumProc_ctrc_W = TearOff.NumProc_ctrc
                End If
                Return _NumProc_ctrc_W
            End Get
        End Property
        Private _NumProc_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property DataLiberacao_ctrc() As WhereParameter
            Get
                If _DataLiberacao_ctrc_W Is Nothing Then
                    _DataLiberacao_ctrc_W = TearOff.DataLiberacao_ctrc
                End If
                Return _DataLiberacao_ctrc_W
            End Get
        End Property
        Private _DataLiberacao_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property UsrPagou_ctrc() As WhereParameter
            Get
                If _UsrPagou_ctrc_W Is Nothing Then
                    _UsrPagou_ctrc_W = TearOff.UsrPagou_ctrc
                End If
                Return _UsrPagou_ctrc_W
            End Get
        End Property
        Private _UsrPagou_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property UsrCancelou_ctrc() As WhereParameter
            Get
                If _UsrCancelou_ctrc_W Is Nothing Then
                    _UsrCancelou_ctrc_W = TearOff.UsrCancelou_ctrc
                End If
                Return _UsrCancelou_ctrc_W
            End Get
        End Property
        Private _UsrCancelou_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property DataCancelou_ctrc() As WhereParameter
            Get
                If _DataCancelou_ctrc_W Is Nothing Then
                    _DataCancelou_ctrc_W = TearOff.DataCancelou_ctrc
                End If
                Return _DataCancelou_ctrc_W
            End Get
        End Property
        Private _DataCancelou_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property Obs_ctrc() As WhereParameter
            Get
                If _Obs_ctrc_W Is Nothing Then
                    _Obs_ctrc_W = TearOff.Obs_ctrc
                End If
                Return _Obs_ctrc_W
            End Get
        End Property
        Private _Obs_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property Anexos_ctrc() As WhereParameter
            Get
                If _Anexos_ctrc_W Is Nothing Then
                    _Anexos_ctrc_W = TearOff.Anexos_ctrc
                End If
                Return _Anexos_ctrc_W
            End Get
        End Property
        Private _Anexos_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property EmpresaProc_ctrc() As WhereParameter
            Get
                If _EmpresaProc_ctrc_W Is Nothing Then
                    _EmpresaProc_ctrc_W = TearOff.EmpresaProc_ctrc
                End If
                Return _EmpresaProc_ctrc_W
            End Get
        End Property
        Private _EmpresaProc_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property ObraProc_ctrc() As WhereParameter
            Get
                If _ObraProc_ctrc_W Is Nothing Then
                    _ObraProc_ctrc_W = TearOff.ObraProc_ctrc
                End If
                Return _ObraProc_ctrc_W
            End Get
        End Property
        Private _ObraProc_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property DataAcrescimo_ctrc() As WhereParameter
            Get
                ' A read made only to inspect the parameter still registers it, so just touching
                ' DataAcrescimo_ctrc on a fresh clause adds a term to the query.
                If _DataAcrescimo_ctrc_W Is Nothing Then
                    _DataAcrescimo_ctrc_W = TearOff.DataAcrescimo_ctrc
                End If
                Return _DataAcrescimo_ctrc_W
            End Get
        End Property
        Private _DataAcrescimo_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property UsrAcrescimo_ctrc() As WhereParameter
            Get
                If _UsrAcrescimo_ctrc_W Is Nothing Then
                    _UsrAcrescimo_ctrc_W = TearOff.UsrAcrescimo_ctrc
                End If
                Return _UsrAcrescimo_ctrc_W
            End Get
        End Property
        Private _UsrAcrescimo_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property ValAcrescimo_ctrc() As WhereParameter
            Get
                ' The cache belongs to one WhereClause instance. Two clauses built on the same
                ' entity each keep their own fields and can each add ValAcrescimo_ctrc to that
                ' entity's single Query.
                If _ValAcrescimo_ctrc_W Is Nothing Then
                    _ValAcrescimo_ctrc_W = TearOff.ValAcrescimo_ctrc
                End If
                Return _ValAcrescimo_ctrc_W
            End Get
        End Property
        Private _ValAcrescimo_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property DataDesconto_ctrc() As WhereParameter
            Get
                If _DataDesconto_ctrc_W Is Nothing Then
                    _DataDesconto_ctrc_W = TearOff.DataDesconto_ctrc
                End If
                Return _DataDesconto_ctrc_W
            End Get
        End Property
        Private _DataDesconto_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property UsrDesconto_ctrc() As WhereParameter
            Get
                If _UsrDesconto_ctrc_W Is Nothing Then
                    _UsrDesconto_ctrc_W = TearOff.UsrDesconto_ctrc
                End If
                Return _UsrDesconto_ctrc_W
            End Get
        End Property
        Private _UsrDesconto_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property ValDesconto_ctrc() As WhereParameter
            Get
                If _ValDesconto_ctrc_W Is Nothing Then
                    _ValDesconto_ctrc_W = TearOff.ValDesconto_ctrc
                End If
                Return _ValDesconto_ctrc_W
            End Get
        End Property
        Private _ValDesconto_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property PgtoDireto_ctrc() As WhereParameter
            Get
                If _PgtoDireto_ctrc_W Is Nothing Then
                    _PgtoDireto_ctrc_W = TearOff.PgtoDireto_ctrc
                End If
                Return _PgtoDireto_ctrc_W
            End Get
        End Property
        Private _PgtoDireto_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property TipoLanc_ctrc() As WhereParameter
            Get
                If _TipoLanc_ctrc_W Is Nothing Then
                    _TipoLanc_ctrc_W = TearOff.TipoLanc_ctrc
                End If
                Return _TipoLanc_ctrc_W
            End Get
        End Property
        Private _TipoLanc_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property NumRecibo_ctrc() As WhereParameter
            Get
                ' Later reads return the cached field rather than a new tear-off result. That lets
                ' callers set NumRecibo_ctrc's value in one statement and its operand in another
                ' and still change the same condition.
                If _NumRecibo_ctrc_W Is Nothing Then
                    _NumRecibo_ctrc_W = TearOff.NumRecibo_ctrc
                End If
                Return _NumRecibo_ctrc_W
            End Get
        End Property
        Private _NumRecibo_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property UsrLiberacao_ctrc() As WhereParameter
            Get
                If _UsrLiberacao_ctrc_W Is Nothing Then
                    _UsrLiberacao_ctrc_W = TearOff.UsrLiberacao_ctrc
                End If
                Return _UsrLiberacao_ctrc_W
            End Get
        End Property
        Private _UsrLiberacao_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property EmpresaBanco_ctrc() As WhereParameter
            Get
                If _EmpresaBanco_ctrc_W Is Nothing Then
                    _EmpresaBanco_ctrc_W = TearOff.EmpresaBanco_ctrc
                End If
                Return _EmpresaBanco_ctrc_W
            End Get
        End Property
        Private _EmpresaBanco_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property NumeroBanco_ctrc() As WhereParameter
            Get
                If _NumeroBanco_ctrc_W Is Nothing Then
                    _NumeroBanco_ctrc_W = TearOff.NumeroBanco_ctrc
                End If
                Return _NumeroBanco_ctrc_W
            End Get
        End Property
        Private _NumeroBanco_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property ContaBanco_ctrc() As WhereParameter
            Get
                If _ContaBanco_ctrc_W Is Nothing Then
                    _ContaBanco_ctrc_W = TearOff.ContaBanco_ctrc
                End If
                Return _ContaBanco_ctrc_W
            End Get
        End Property
        Private _ContaBanco_ctrc_W As WhereParameter = Nothing

        Public ReadOnly Property DataPrevPgto_ctrc() As WhereParameter
            Get
                ' After WhereClauseReset this test is true again, so the next read builds a fresh
                ' parameter whose operand starts over at Equal.
                If _DataPrevPgto_ctrc_W Is Nothing Then
                    _DataPrevPgto_ctrc_W = TearOff.DataPrevPgto_ctrc
                End If
                Return _DataPrevPgto_ctrc_W
            End Get
        End Property
        Private _DataPrevPgto_ctrc_W As WhereParameter = Nothing

        ''' <summary>
        ''' NumParc_ctrc and NumParcGer_ctc are separate columns with separate cached fields, so
        ''' filtering one never fills the other.
        ''' </summary>
        Public ReadOnly Property NumParc_ctrc() As WhereParameter
            Get
                If _NumParc_ctrc_W Is Nothing Then
                    _NumParc_ctrc_W = TearOff.NumParc_ctrc
                End If
                Return _NumParc_ctrc_W
            End Get
        End Property
        Private _NumParc_ctrc_W As WhereParameter = Nothing

        ''' <summary>
        ''' This member and the two after it use the _ctc suffix, not _ctrc. The cached field, the
        ''' TearOff member and the reset line must use that same spelling.
        ''' </summary>
        Public ReadOnly Property NumParcGer_ctc() As WhereParameter
            Get
                If _NumParcGer_ctc_W Is Nothing Then
                    _NumParcGer_ctc_W = TearOff.NumParcGer_ctc
                End If
                Return _NumParcGer_ctc_W
            End Get
        End Property
        Private _NumParcGer_ctc_W As WhereParameter = Nothing

        Public ReadOnly Property TipoPar_ctc() As WhereParameter
            Get
                If _TipoPar_ctc_W Is Nothing Then
                    _TipoPar_ctc_W = TearOff.TipoPar_ctc
                End If
                Return _TipoPar_ctc_W
            End Get
        End Property
        Private _TipoPar_ctc_W As WhereParameter = Nothing

        Public ReadOnly Property StatusEscritura_ctc() As WhereParameter
            Get
                ' Like every property here it is read-only: a caller cannot replace the cached
                ' parameter, only change the one returned or clear them all with WhereClauseReset.
                If _StatusEscritura_ctc_W Is Nothing Then
                    _StatusEscritura_ctc_W = TearOff.StatusEscritura_ctc
                End If
                Return _StatusEscritura_ctc_W
            End Get
        End Property
        Private _StatusEscritura_ctc_W As WhereParameter = Nothing

#End Region
#End Region

        ''' <summary>
        ''' Clears every cached filter and then empties the query's WHERE parameters. Any new column
        ''' property needs a matching line here. If one is missed, its cached parameter survives the
        ''' flush. The next read then returns an object the query no longer holds, and that filter
        ''' is silently left out.
        ''' </summary>
        Public Sub WhereClauseReset()
            ' Each assignment only drops this clause's reference; the parameters themselves leave
            ' the query through the flush below.
            _NumVhist_ctrc_W = Nothing
            _NumComissao_ctrc_W = Nothing
            _Empresa_ctrc_W = Nothing
            _Obra_ctrc_W = Nothing
            _NumVenda_ctrc_W = Nothing
            _CodPes_ctrc_W = Nothing
            _CodCargo_ctrc_W = Nothing
            _ValComissao_ctrc_W = Nothing
            _DataPgto_ctrc_W = Nothing
            _PorcentVenda_ctrc_W = Nothing
            _Status_ctrc_W = Nothing
            _GerarProcesso_ctrc_W = Nothing
            _NumProc_ctrc_W = Nothing
            _DataLiberacao_ctrc_W = Nothing
            _UsrPagou_ctrc_W = Nothing
            _UsrCancelou_ctrc_W = Nothing
            _DataCancelou_ctrc_W = Nothing
            _Obs_ctrc_W = Nothing
            _Anexos_ctrc_W = Nothing
            _EmpresaProc_ctrc_W = Nothing
            _ObraProc_ctrc_W = Nothing
            _DataAcrescimo_ctrc_W = Nothing
            _UsrAcrescimo_ctrc_W = Nothing
            _ValAcrescimo_ctrc_W = Nothing
            _DataDesconto_ctrc_W = Nothing
            _UsrDesconto_ctrc_W = Nothing
            _ValDesconto_ctrc_W = Nothing
            _PgtoDireto_ctrc_W = Nothing
            _TipoLanc_ctrc_W = Nothing
            _NumRecibo_ctrc_W = Nothing
            _UsrLiberacao_ctrc_W = Nothing
            _EmpresaBanco_ctrc_W = Nothing
            _NumeroBanco_ctrc_W = Nothing
            _ContaBanco_ctrc_W = Nothing
            _DataPrevPgto_ctrc_W = Nothing
            _NumParc_ctrc_W = Nothing
            _NumParcGer_ctc_W = Nothing
            _TipoPar_ctc_W = Nothing
            _StatusEscritura_ctc_W = Nothing

            ' This flush must come after the cache is cleared. If only the flush ran, the
            ' properties above would keep handing back parameters that are no longer in the query.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity given here supplies the Query and QuerySource that every filter on this
        ''' clause writes into.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Nothing is not rejected here. A Nothing entity surfaces as a NullReferenceException
            ' on the first filter read, and also in WhereClauseReset when it reaches
            ' Me._entity.Query.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' WhereClauseReset reads this directly and the tear-off reads it through its _clause
        ''' field, so the flush and the registration both act on the same entity's Query.
        ''' </summary>
        Private _entity As BusinessEntity

        ''' <summary>
        ''' Created on first use and then kept for the life of this clause, so all tear-off reads
        ''' share one instance tied to this clause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Public, but reading filters through it skips the per-column cache. Each read adds one
        ''' more parameter to the query, and WhereClauseReset clears that parameter only by flushing
        ''' the query.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' Creating the tear-off registers nothing; only reading its column properties adds
                ' parameters to the query.
                If _tearOff Is Nothing Then
                    ' Passing Me gives the tear-off its route back to _entity.
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

    End Class  'WhereClause
#End Region

End Class
