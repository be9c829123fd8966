' Builds equality filters on the audit-extract entity's columns and holds the ADO field references
' for one record. WhereClause wraps a BusinessEntity. Reading one of its column properties goes
' through the lazily created TearOffWhereParameter. That object builds a WhereParameter with the
' Equal operand, registers it on the entity's Query against its QuerySource, and returns it.
' WhereClause caches each returned parameter, so later reads hand back the same registered object.
' WhereClauseReset clears every cache and flushes the query's parameters together, which keeps the
' caches and the query in step. MyFields is a private holder of one UAUADODB.Field per column.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports UAUADODB
Partial Public MustInherit Class _ExtratoAuditoria
    Inherits SqlClientEntity

#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class WhereClause

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Back-reference to the owning clause. The column properties below reach the entity's
            ''' Query and QuerySource through it, so it has to be set before any of them is read.
            ''' </summary>
            Private _clause As WhereClause

            ''' <summary>
            ''' WhereClause.TearOff passes itself here, which ties this tear-off to that one clause
            ''' and, through it, to that clause's entity.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read builds a new WhereParameter and adds it to the entity's query, with no
            ''' caching at this level. Reading this property twice registers two filters on the
            ''' column. WhereClause.DataAud_exa caches the first result to avoid that.
            ''' </summary>
            Public ReadOnly Property DataAud_exa() As WhereParameter
                Get
                    ' The first argument is the column name as a string, so renaming the property
                    ' does not change what is filtered. The value source comes from Parameters,
                    ' and Equal is the operand set at construction.
                    Dim where As WhereParameter = New WhereParameter("DataAud_exa", Parameters.DataAud_exa, WhereParameter.Operand.Equal)
                    ' The parameter is registered together with the entity's current QuerySource.
                    ' This happens at the moment of the property read, not later when the query
                    ' runs.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Follows the same build-and-register sequence as DataAud_exa, keyed by the Num_exa
            ''' column name and Parameters.Num_exa. Every read again adds one more parameter to the
            ''' query.
            ''' </summary>
            Public ReadOnly Property Num_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Num_exa", Parameters.Num_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "WhereParameter TearOff's"
        ''' <summary>
        ''' A value of Nothing means no parameter has been registered for this column since the
        ''' clause was constructed or since the last WhereClauseReset.
        ''' </summary>
        Private _DataAud_exa_W As WhereParameter = Nothing
        ''' <summary>
        ''' Lazy and cached. The first read registers the filter through TearOff and stores it, and
        ''' later reads return the stored object without touching the query. For example, reading
        ''' DataAud_exa three times adds one parameter, not three.
        ''' </summary>
        Public ReadOnly Property DataAud_exa() As WhereParameter
            Get
                ' The cache is empty exactly when the field is Nothing. That is the state the
                ' constructor leaves and the state WhereClauseReset restores, so no separate flag
                ' is needed.
                If _DataAud_exa_W Is Nothing Then
                    ' Assigning the tear-off's result is what puts the parameter into the query.
                    ' After this line the cached object and the registered one are the same
                    ' reference.
                    _DataAud_exa_W = TearOff.DataAud_exa
                End If
                Return _DataAud_exa_W
            End Get
        End Property

        Private _Num_exa_W As WhereParameter = Nothing
        ''' <summary>
        ''' Same caching as DataAud_exa. The tear-off's Num_exa is called at most once per reset
        ''' cycle.
        ''' </summary>
        Public ReadOnly Property Num_exa() As WhereParameter
            Get
                If _Num_exa_W Is Nothing Then
                    _Num_exa_W = TearOff.Num_exa
                End If
                Return _Num_exa_W
            End Get
        End Property

        ''' <summary>
        ''' Simply reading this property adds a filter on the column, even if the caller never sets
        ''' anything on the returned parameter. Read it only when the column should take part in the
        ''' query.
        ''' </summary>
        Private _Empresa_exa_W As WhereParameter = Nothing
        Public ReadOnly Property Empresa_exa() As WhereParameter
            Get
                If _Empresa_exa_W Is Nothing Then
                    ' Delegates to the tear-off member of the same name. The cache here is what
                    ' turns its add-on-every-read behaviour into add-once.
                    _Empresa_exa_W = TearOff.Empresa_exa
                End If
                Return _Empresa_exa_W
            End Get
        End Property

        Private _NumeroBanco_exa_W As WhereParameter = Nothing
        Public ReadOnly Property NumeroBanco_exa() As WhereParameter
            Get
                If _NumeroBanco_exa_W Is Nothing Then
                    _NumeroBanco_exa_W = TearOff.NumeroBanco_exa
                End If
                Return _NumeroBanco_exa_W
            End Get
        End Property

        Private _ContaBanco_exa_W As WhereParameter = Nothing
        Public ReadOnly Property ContaBanco_exa() As WhereParameter
            Get
                If _ContaBanco_exa_W Is Nothing Then
                    _ContaBanco_exa_W = TearOff.ContaBanco_exa
                End If
                Return _ContaBanco_exa_W
            End Get
        End Property

        Private _UsrCad_exa_W As WhereParameter = Nothing
        Public ReadOnly Property UsrCad_exa() As WhereParameter
            Get
                If _UsrCad_exa_W Is Nothing Then
                    _UsrCad_exa_W = TearOff.UsrCad_exa
                End If
                Return _UsrCad_exa_W
            End Get
        End Property

        Private _DataCad_exa_W As WhereParameter = Nothing
        Public ReadOnly Property DataCad_exa() As WhereParameter
            Get
                If _DataCad_exa_W Is Nothing Then
                    _DataCad_exa_W = TearOff.DataCad_exa
                End If
                Return _DataCad_exa_W
            End Get
        End Property

        Private _Status_exa_W As WhereParameter = Nothing
        Public ReadOnly Property Status_exa() As WhereParameter
            Get
                If _Status_exa_W Is Nothing Then
                    _Status_exa_W = TearOff.Status_exa
                End If
                Return _Status_exa_W
            End Get
        End Property

        ''' <summary>
        ''' Each column property keeps its own cache field. Reading ValCredUAU_exa has no effect on
        ''' ValCredExtrato_exa or any other column's registration state.
        ''' </summary>
        Private _ValCredUAU_exa_W As WhereParameter = Nothing
        Public ReadOnly Property ValCredUAU_exa() As WhereParameter
            Get
                If _ValCredUAU_exa_W Is Nothing Then
                    _ValCredUAU_exa_W = TearOff.ValCredUAU_exa
                End If
                Return _ValCredUAU_exa_W
            End Get
        End Property

        Private _ValCredExtrato_exa_W As WhereParameter = Nothing
        Public ReadOnly Property ValCredExtrato_exa() As WhereParameter
            Get
                If _ValCredExtrato_exa_W Is Nothing Then
                    _ValCredExtrato_exa_W = TearOff.ValCredExtrato_exa
                End If
                Return _ValCredExtrato_exa_W
            End Get
        End Property

        Private _ValDifCred_exa_W As WhereParameter = Nothing
        Public ReadOnly Property ValDifCred_exa() As WhereParameter
            Get
                If _ValDifCred_exa_W Is Nothing Then
                    _ValDifCred_exa_W = TearOff.ValDifCred_exa
                End If
                Return _ValDifCred_exa_W
            End Get
        End Property

        Private _ValDebUAU_exa_W As WhereParameter = Nothing
        Public ReadOnly Property ValDebUAU_exa() As WhereParameter
            Get
                If _ValDebUAU_exa_W Is Nothing Then
                    _ValDebUAU_exa_W = TearOff.ValDebUAU_exa
                End If
                Return _ValDebUAU_exa_W
            End Get
        End Property

        Private _ValDebExtrato_exa_W As WhereParameter = Nothing
        Public ReadOnly Property ValDebExtrato_exa() As WhereParameter
            Get
                If _ValDebExtrato_exa_W Is Nothing Then
                    _ValDebExtrato_exa_W = TearOff.ValDebExtrato_exa
                End If
                Return _ValDebExtrato_exa_W
            End Get
        End Property

        Private _ValDifDeb_exa_W As WhereParameter = Nothing
        Public ReadOnly Property ValDifDeb_exa() As WhereParameter
            Get
                If _ValDifDeb_exa_W Is Nothing Then
                    _ValDifDeb_exa_W = TearOff.ValDifDeb_exa
                End If
                Return _ValDifDeb_exa_W
            End Get
        End Property

        Private _NumeroBancoExtrato_exa_W As WhereParameter = Nothing
        Public ReadOnly Property NumeroBancoExtrato_exa() As WhereParameter
            Get
                If _NumeroBancoExtrato_exa_W Is Nothing Then
                    _NumeroBancoExtrato_exa_W = TearOff.NumeroBancoExtrato_exa
                End If
                Return _NumeroBancoExtrato_exa_W
            End Get
        End Property

        Private _ContaBancoExtrato_exa_W As WhereParameter = Nothing
        Public ReadOnly Property ContaBancoExtrato_exa() As WhereParameter
            Get
                If _ContaBancoExtrato_exa_W Is Nothing Then
                    _ContaBancoExtrato_exa_W = TearOff.ContaBancoExtrato_exa
                End If
                Return _ContaBancoExtrato_exa_W
            End Get
        End Property

        Private _CNPJCPFExtrato_exa_W As WhereParameter = Nothing
        Public ReadOnly Property CNPJCPFExtrato_exa() As WhereParameter
            Get
                If _CNPJCPFExtrato_exa_W Is Nothing Then
                    _CNPJCPFExtrato_exa_W = TearOff.CNPJCPFExtrato_exa
                End If
                Return _CNPJCPFExtrato_exa_W
            End Get
        End Property

        Private _StatusConciliacao_exa_W As WhereParameter = Nothing
        Public ReadOnly Property StatusConciliacao_exa() As WhereParameter
            Get
                If _StatusConciliacao_exa_W Is Nothing Then
                    _StatusConciliacao_exa_W = TearOff.StatusConciliacao_exa
                End If
                Return _StatusConciliacao_exa_W
            End Get
        End Property

        Private _ValSaldoIniUau_exa_W As WhereParameter = Nothing
        Public ReadOnly Property ValSaldoIniUau_exa() As WhereParameter
            Get
                If _ValSaldoIniUau_exa_W Is Nothing Then
                    _ValSaldoIniUau_exa_W = TearOff.ValSaldoIniUau_exa
                End If
                Return _ValSaldoIniUau_exa_W
            End Get
        End Property

        Private _ValCredEletUAU_exa_W As WhereParameter = Nothing
        Public ReadOnly Property ValCredEletUAU_exa() As WhereParameter
            Get
                If _ValCredEletUAU_exa_W Is Nothing Then
                    _ValCredEletUAU_exa_W = TearOff.ValCredEletUAU_exa
                End If
                Return _ValCredEletUAU_exa_W
            End Get
        End Property

        Private _ValDebEletUAU_exa_W As WhereParameter = Nothing
        Public ReadOnly Property ValDebEletUAU_exa() As WhereParameter
            Get
                If _ValDebEletUAU_exa_W Is Nothing Then
                    _ValDebEletUAU_exa_W = TearOff.ValDebEletUAU_exa
                End If
                Return _ValDebEletUAU_exa_W
            End Get
        End Property

        Private _ValSaldoFimUau_exa_W As WhereParameter = Nothing
        Public ReadOnly Property ValSaldoFimUau_exa() As WhereParameter
            Get
                If _ValSaldoFimUau_exa_W Is Nothing Then
                    _ValSaldoFimUau_exa_W = TearOff.ValSaldoFimUau_exa
                End If
                Return _ValSaldoFimUau_exa_W
            End Get
        End Property

        Private _ValSaldoIniExtrato_exa_W As WhereParameter = Nothing
        Public ReadOnly Property ValSaldoIniExtrato_exa() As WhereParameter
            Get
                If _ValSaldoIniExtrato_exa_W Is Nothing Then
                    _ValSaldoIniExtrato_exa_W = TearOff.ValSaldoIniExtrato_exa
                End If
                Return _ValSaldoIniExtrato_exa_W
            End Get
        End Property

        Private _ValCredEletExtrato_exa_W As WhereParameter = Nothing
        Public ReadOnly Property ValCredEletExtrato_exa() As WhereParameter
            Get
                If _ValCredEletExtrato_exa_W Is Nothing Then
                    _ValCredEletExtrato_exa_W = TearOff.ValCredEletExtrato_exa
                End If
                Return _ValCredEletExtrato_exa_W
            End Get
        End Property

        Private _ValDebEletExtrato_exa_W As WhereParameter = Nothing
        Public ReadOnly Property ValDebEletExtrato_exa() As WhereParameter
            Get
                If _ValDebEletExtrato_exa_W Is Nothing Then
                    _ValDebEletExtrato_exa_W = TearOff.ValDebEletExtrato_exa
                End If
                Return _ValDebEletExtrato_exa_W
            End Get
        End Property

        Private _ValSaldoFimExtrato_exa_W As WhereParameter = Nothing
        Public ReadOnly Property ValSaldoFimExtrato_exa() As WhereParameter
            Get
                If _ValSaldoFimExtrato_exa_W Is Nothing Then
                    _ValSaldoFimExtrato_exa_W = TearOff.ValSaldoFimExtrato_exa
                End If
                Return _ValSaldoFimExtrato_exa_W
            End Get
        End Property

        ''' <summary>
        ''' Parameters are added to the query in the order of their first reads, because
        ''' registration happens at that moment. Reading ValDifSaldoIni_exa before
        ''' ValDifSaldoFim_exa therefore adds it first.
        ''' </summary>
        Private _ValDifSaldoIni_exa_W As WhereParameter = Nothing
        Public ReadOnly Property ValDifSaldoIni_exa() As WhereParameter
            Get
                If _ValDifSaldoIni_exa_W Is Nothing Then
                    _ValDifSaldoIni_exa_W = TearOff.ValDifSaldoIni_exa
                End If
                Return _ValDifSaldoIni_exa_W
            End Get
        End Property

        Private _ValDifCredElet_exa_W As WhereParameter = Nothing
        Public ReadOnly Property ValDifCredElet_exa() As WhereParameter
            Get
                If _ValDifCredElet_exa_W Is Nothing Then
                    _ValDifCredElet_exa_W = TearOff.ValDifCredElet_exa
                End If
                Return _ValDifCredElet_exa_W
            End Get
        End Property

        Private _ValDifDebElet_exa_W As WhereParameter = Nothing
        Public ReadOnly Property ValDifDebElet_exa() As WhereParameter
            Get
                If _ValDifDebElet_exa_W Is Nothing Then
                    _ValDifDebElet_exa_W = TearOff.ValDifDebElet_exa
                End If
                Return _ValDifDebElet_exa_W
            End Get
        End Property

        Private _ValDifSaldoFim_exa_W As WhereParameter = Nothing
        Public ReadOnly Property ValDifSaldoFim_exa() As WhereParameter
            Get
                If _ValDifSaldoFim_exa_W Is Nothing Then
                    _ValDifSaldoFim_exa_W = TearOff.ValDifSaldoFim_exa
                End If
                Return _ValDifSaldoFim_exa_W
            End Get
        End Property

        Private _StatusControleFin_exa_W As WhereParameter = Nothing
        Public ReadOnly Property StatusControleFin_exa() As WhereParameter
            Get
                If _StatusControleFin_exa_W Is Nothing Then
                    _StatusControleFin_exa_W = TearOff.StatusControleFin_exa
                End If
                Return _StatusControleFin_exa_W
            End Get
        End Property

        Private _CodigoCmf_exa_W As WhereParameter = Nothing
        Public ReadOnly Property CodigoCmf_exa() As WhereParameter
            Get
                If _CodigoCmf_exa_W Is Nothing Then
                    _CodigoCmf_exa_W = TearOff.CodigoCmf_exa
                End If
                Return _CodigoCmf_exa_W
            End Get
        End Property

        Private _ObsValidacao_exa_W As WhereParameter = Nothing
        ''' <summary>
        ''' The cache belongs to this WhereClause instance. A second WhereClause built on the same
        ''' entity starts with its own empty caches, so it would register a second parameter for
        ''' this column on the same query.
        ''' </summary>
        Public ReadOnly Property ObsValidacao_exa() As WhereParameter
            Get
                If _ObsValidacao_exa_W Is Nothing Then
                    _ObsValidacao_exa_W = TearOff.ObsValidacao_exa
                End If
                Return _ObsValidacao_exa_W
            End Get
        End Property

        Private _DataValidacao_exa_W As WhereParameter = Nothing
        Public ReadOnly Property DataValidacao_exa() As WhereParameter
            Get
                If _DataValidacao_exa_W Is Nothing Then
                    _DataValidacao_exa_W = TearOff.DataValidacao_exa
                End If
                Return _DataValidacao_exa_W
            End Get
        End Property

        Private _UsrValidou_exa_W As WhereParameter = Nothing
        Public ReadOnly Property UsrValidou_exa() As WhereParameter
            Get
                If _UsrValidou_exa_W Is Nothing Then
                    _UsrValidou_exa_W = TearOff.UsrValidou_exa
                End If
                Return _UsrValidou_exa_W
            End Get
        End Property

        Private _PossuiRetroativo_exa_W As WhereParameter = Nothing
        Public ReadOnly Property PossuiRetroativo_exa() As WhereParameter
            Get
                If _PossuiRetroativo_exa_W Is Nothing Then
                    _PossuiRetroativo_exa_W = TearOff.PossuiRetroativo_exa
                End If
                Return _PossuiRetroativo_exa_W
            End Get
        End Property

        Private _DataExtrato_exa_W As WhereParameter = Nothing
        Public ReadOnly Property DataExtrato_exa() As WhereParameter
            Get
                If _DataExtrato_exa_W Is Nothing Then
                    _DataExtrato_exa_W = TearOff.DataExtrato_exa
                End If
                Return _DataExtrato_exa_W
            End Get
        End Property

        Private _ArquivoExtrato_exa_W As WhereParameter = Nothing
        Public ReadOnly Property ArquivoExtrato_exa() As WhereParameter
            Get
                If _ArquivoExtrato_exa_W Is Nothing Then
                    _ArquivoExtrato_exa_W = TearOff.ArquivoExtrato_exa
                End If
                Return _ArquivoExtrato_exa_W
            End Get
        End Property

        Private _ValSaldoBloqueado24h_exa_W As WhereParameter = Nothing
        ''' <summary>
        ''' The getter either returns the stored parameter or creates and stores one. There is no
        ''' branch that returns Nothing unless the tear-off itself yields Nothing.
        ''' </summary>
        Public ReadOnly Property ValSaldoBloqueado24h_exa() As WhereParameter
            Get
                If _ValSaldoBloqueado24h_exa_W Is Nothing Then
                    _ValSaldoBloqueado24h_exa_W = TearOff.ValSaldoBloqueado24h_exa
                End If
                Return _ValSaldoBloqueado24h_exa_W
            End Get
        End Property

        Private _ValSaldoBloqueadoAcima24h_exa_W As WhereParameter = Nothing
        Public ReadOnly Property ValSaldoBloqueadoAcima24h_exa() As WhereParameter
            Get
                If _ValSaldoBloqueadoAcima24h_exa_W Is Nothing Then
                    _ValSaldoBloqueadoAcima24h_exa_W = TearOff.ValSaldoBloqueadoAcima24h_exa
                End If
                Return _ValSaldoBloqueadoAcima24h_exa_W
            End Get
        End Property

        Private _NomeArquivo_exa_W As WhereParameter = Nothing
        Public ReadOnly Property NomeArquivo_exa() As WhereParameter
            Get
                If _NomeArquivo_exa_W Is Nothing Then
                    _NomeArquivo_exa_W = TearOff.NomeArquivo_exa
                End If
                Return _NomeArquivo_exa_W
            End Get
        End Property

        Private _LocalArquivo_exa_W As WhereParameter = Nothing
        ''' <summary>
        ''' Same lazy register-once pattern as the other columns. Its cache field is cleared by
        ''' WhereClauseReset along with the rest.
        ''' </summary>
        Public ReadOnly Property LocalArquivo_exa() As WhereParameter
            Get
                If _LocalArquivo_exa_W Is Nothing Then
                    _LocalArquivo_exa_W = TearOff.LocalArquivo_exa
                End If
                Return _LocalArquivo_exa_W
            End Get
        End Property

        ''' <summary>
        ''' Starts a fresh filter set for the entity's query. Clearing the caches and flushing the
        ''' query have to happen together. If the query were flushed but a cache kept its parameter,
        ''' the next read of that property would return the old object without re-registering it,
        ''' and the filter would be missing from the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Every cached column field is set back to Nothing here. A column property whose field
            ' is not listed would keep handing out a parameter the flushed query no longer holds.
            _DataAud_exa_W = Nothing
            _Num_exa_W = Nothing
            _Empresa_exa_W = Nothing
            _NumeroBanco_exa_W = Nothing
            _ContaBanco_exa_W = Nothing
            _UsrCad_exa_W = Nothing
            _DataCad_exa_W = Nothing
            _Status_exa_W = Nothing
            _ValCredUAU_exa_W = Nothing
            _ValCredExtrato_exa_W = Nothing
            _ValDifCred_exa_W = Nothing
            _ValDebUAU_exa_W = Nothing
            _ValDebExtrato_exa_W = Nothing
            _ValDifDeb_exa_W = Nothing
            _NumeroBancoExtrato_exa_W = Nothing
            _ContaBancoExtrato_exa_W = Nothing
            _CNPJCPFExtrato_exa_W = Nothing
            _StatusConciliacao_exa_W = Nothing
            _ValSaldoIniUau_exa_W = Nothing
            _ValCredEletUAU_exa_W = Nothing
            _ValDebEletUAU_exa_W = Nothing
            _ValSaldoFimUau_exa_W = Nothing
            _ValSaldoIniExtrato_exa_W = Nothing
            _ValCredEletExtrato_exa_W = Nothing
            _ValDebEletExtrato_exa_W = Nothing
            _ValSaldoFimExtrato_exa_W = Nothing
            _ValDifSaldoIni_exa_W = Nothing
            _ValDifCredElet_exa_W = Nothing
            _ValDifDebElet_exa_W = Nothing
            _ValDifSaldoFim_exa_W = Nothing
            _StatusControleFin_exa_W = Nothing
            _CodigoCmf_exa_W = Nothing
            _ObsValidacao_exa_W = Nothing
            _DataValidacao_exa_W = Nothing
            _UsrValidou_exa_W = Nothing
            _PossuiRetroativo_exa_W = Nothing
            _DataExtrato_exa_W = Nothing
            _ArquivoExtrato_exa_W = Nothing
            _ValSaldoBloqueado24h_exa_W = Nothing
            _ValSaldoBloqueadoAcima24h_exa_W = Nothing
            _NomeArquivo_exa_W = Nothing
            _LocalArquivo_exa_W = Nothing
            ' This runs after the caches are cleared, so afterwards the clause and the query agree
            ' that no column filters exist. The next property read registers anew.
            Me._entity.Query.FlushWhereParameters()

        End Sub
#End Region

        ''' <summary>
        ''' The entity supplies Query and QuerySource to the tear-off. It is not checked for Nothing
        ''' here, so a Nothing entity fails only when a column property is first read.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Shared by every column property through the tear-off's back-reference, so all filters
        ''' from this clause land on this one entity's query.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Created on first use by TearOff and kept for the life of the clause. WhereClauseReset
        ''' does not clear it.
        ''' </summary>
        Private _tearOff As WhereClause.TearOffWhereParameter

        ''' <summary>
        ''' The raw entry point: each column read on the returned object registers a new parameter.
        ''' Callers that want a single filter per column should use the cached properties of
        ''' WhereClause instead.
        ''' </summary>
        Public ReadOnly Property TearOff() As WhereClause.TearOffWhereParameter
            Get
                ' Lazy creation means a clause that is never used to filter never allocates a
                ' tear-off. Once created, the same instance is returned for every later call.
                If _tearOff Is Nothing Then
                    ' Passing Me gives the tear-off its route to _entity, which is private to
                    ' WhereClause but reachable from the nested class.
                    _tearOff = New WhereClause.TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    End Class

#End Region

    Partial Private Class MyFields

        ''' <summary>
        ''' A plain pass-through. The getter returns whatever Field was last assigned, or Nothing
        ''' before any assignment, and no validation or conversion happens here.
        ''' </summary>
        Public Property NumeroBancoExtrato_exa As UAUADODB.Field
            Get
                Return _NumeroBancoExtrato_exa
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' Stores the reference as given. Replacing it changes which Field later reads of
                ' this property return, not the contents of the earlier Field object.
                _NumeroBancoExtrato_exa = value
            End Set
        End Property

        Public Property ContaBancoExtrato_exa As UAUADODB.Field
            Get
                Return _ContaBancoExtrato_exa
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ContaBancoExtrato_exa = value
            End Set
        End Property

        Public Property CNPJCPFExtrato_exa As UAUADODB.Field
            Get
                Return _CNPJCPFExtrato_exa
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CNPJCPFExtrato_exa = value
            End Set
        End Property

        ''' <summary>
        ''' Like the other MyFields members, this keeps one Field per column. Callers read the
        ''' column's data through the stored Field rather than through this class.
        ''' </summary>
        Public Property StatusConciliacao_exa As UAUADODB.Field
            Get
                Return _StatusConciliacao_exa
            End Get
            Set(ByVal value As UAUADODB.Field)
                _StatusConciliacao_exa = value
            End Set
        End Property

        Public Property ValSaldoIniUau_exa As UAUADODB.Field
            Get
                Return _ValSaldoIniUau_exa
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValSaldoIniUau_exa = value
            End Set
        End Property

        Public Property ValCredEletUAU_exa As UAUADODB.Field
            Get
                Return _ValCredEletUAU_exa
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValCredEletUAU_exa = value
            End Set
        End Property

        Public Property ValDebEletUAU_exa As UAUADODB.Field
            Get
                Return _ValDebEletUAU_exa
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValDebEletUAU_exa = value
            End Set
        End Property

        Public Property ValSaldoFimUau_exa As UAUADODB.Field
            Get
                Return _ValSaldoFimUau_exa
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValSaldoFimUau_exa = value
            End Set
        End Property

        Public Property ValSaldoIniExtrato_exa As UAUADODB.Field
            Get
                Return _ValSaldoIniExtrato_exa
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValSaldoIniExtrato_exa = value
            End Set
        End Property

        Public Property ValCredEletExtrato_exa As UAUADODB.Field
            Get
                Return _ValCredEletExtrato_exa
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValCredEletExtrato_exa = value
            End Set
        End Property

        Public Property ValDebEletExtrato_exa As UAUADODB.Field
            Get
                Return _ValDebEletExtrato_exa
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValDebEletExtrato_exa = value
            End Set
        End Property

        Public Property ValSaldoFimExtrato_exa As UAUADODB.Field
            Get
                Return _ValSaldoFimExtrato_exa
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValSaldoFimExtrato_exa = value
            End Set
        End Property

        ''' <summary>
        ''' Each MyFields column property is independent, so assigning one Field leaves the others
        ''' untouched.
        ''' </summary>
        Public Property ValDifSaldoIni_exa As UAUADODB.Field
            Get
                Return _ValDifSaldoIni_exa
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValDifSaldoIni_exa = value
            End Set
        End Property

        Public Property ValDifCredElet_exa As UAUADODB.Field
            Get
                Return _ValDifCredElet_exa
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValDifCredElet_exa = value
            End Set
        End Property

        Public Property ValDifDebElet_exa As UAUADODB.Field
            Get
                Return _ValDifDebElet_exa
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValDifDebElet_exa = value
            End Set
        End Property

        Public Property ValDifSaldoFim_exa As UAUADODB.Field
            Get
                Return _ValDifSaldoFim_exa
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValDifSaldoFim_exa = value
            End Set
        End Property

        Public Property StatusControleFin_exa As UAUADODB.Field
            Get
                Return _StatusControleFin_exa
            End Get
            Set(ByVal value As UAUADODB.Field)
                _StatusControleFin_exa = value
            End Set
        End Property

        Public Property CodigoCmf_exa As UAUADODB.Field
            Get
                Return _CodigoCmf_exa
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodigoCmf_exa = value
            End Set
        End Property

        Public Property ObsValidacao_exa As UAUADODB.Field
            Get
                Return _ObsValidacao_exa
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ObsValidacao_exa = value
            End Set
        End Property

        ''' <summary>
        ''' The setter accepts Nothing, which puts the property back into its unassigned state.
        ''' </summary>
        Public Property DataValidacao_exa As UAUADODB.Field
            Get
                Return _DataValidacao_exa
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataValidacao_exa = value
            End Set
        End Property

        Public Property UsrValidou_exa As UAUADODB.Field
            Get
                Return _UsrValidou_exa
            End Get
            Set(ByVal value As UAUADODB.Field)
                _UsrValidou_exa = value
            End Set
        End Property

        Public Property PossuiRetroativo_exa As UAUADODB.Field
            Get
                Return _PossuiRetroativo_exa
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PossuiRetroativo_exa = value
            End Set
        End Property

        Public Property DataExtrato_exa As UAUADODB.Field
            Get
                Return _DataExtrato_exa
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataExtrato_exa = value
            End Set
        End Property

        Public Property ArquivoExtrato_exa As UAUADODB.Field
            Get
                Return _ArquivoExtrato_exa
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ArquivoExtrato_exa = value
            End Set
        End Property

        ''' <summary>
        ''' Behaves the same as the neighbouring MyFields members: the getter and setter only read
        ''' and write one stored Field reference.
        ''' </summary>
        Public Property ValSaldoBloqueado24h_exa As UAUADODB.Field
            Get
                Return _ValSaldoBloqueado24h_exa
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValSaldoBloqueado24h_exa = value
            End Set
        End Property

        Public Property ValSaldoBloqueadoAcima24h_exa As UAUADODB.Field
            Get
                Return _ValSaldoBloqueadoAcima24h_exa
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValSaldoBloqueadoAcima24h_exa = value
            End Set
        End Property

        Public Property NomeArquivo_exa As UAUADODB.Field
            Get
                Return _NomeArquivo_exa
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NomeArquivo_exa = value
            End Set
        End Property

        ''' <summary>
        ''' The getter returns the last Field assigned to this column, with the same pass-through
        ''' behaviour as every other MyFields property.
        ''' </summary>
        Public Property LocalArquivo_exa As UAUADODB.Field
            Get
                Return _LocalArquivo_exa
            End Get
            Set(ByVal value As UAUADODB.Field)
                _LocalArquivo_exa = value
            End Set
        End Property
    End Class

End Class
