' Builds equality filters and aggregate selectors for the columns of the _ExtratoAuditoria entity.
' Inside WhereClause, TearOffWhereParameter has one read-only property per column. Each read
' creates an Equal WhereParameter, pairs it with the Parameters entry of the same name, registers
' it on the owning entity's Query under its QuerySource, and returns it. AggregateClause keeps the
' entity given to its constructor and creates one TearOffAggregateParameter on first use. Its
' column properties fetch an AggregateParameter from that tear-off once and cache it in a private
' field, so later reads return the same object. The where tear-off has no such cache, so every
' read registers another parameter on the query.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions

Partial Public MustInherit Class _ExtratoAuditoria
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"

        Partial Public class TearOffWhereParameter


            ''' <summary>
            ''' Reading this property has a side effect. It builds a new WhereParameter for column
            ''' "Empresa_exa" and hands it to AddWhereParemeter before returning it, so even a watch
            ''' expression or log line that reads it registers a parameter.
            ''' </summary>
            Public ReadOnly Property Empresa_exa() As WhereParameter
                Get
                    ' The column name string, the property name and the Parameters entry must
                    ' agree. The compiler does not check the string, so a typo here pairs the
                    ' filter with a wrong column name without any build error.
                    Dim where As WhereParameter = New WhereParameter("Empresa_exa", Parameters.Empresa_exa, WhereParameter.Operand.Equal)
                    ' Registration goes through the clause's entity and reads QuerySource at the
                    ' moment of the call. If QuerySource changes between reads, later parameters
                    ' are registered against the new source.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller gets back the same object that was just passed to
                    ' AddWhereParemeter, which keeps a handle on the registered parameter.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Nothing caches the first result. Reading NumeroBanco_exa twice creates two distinct
            ''' WhereParameter objects and calls AddWhereParemeter once per read.
            ''' </summary>
            Public ReadOnly Property NumeroBanco_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumeroBanco_exa", Parameters.NumeroBanco_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The operand is fixed to Equal here, as it is for every column property in this
            ''' tear-off. Nothing in this class selects another operand.
            ''' </summary>
            Public ReadOnly Property ContaBanco_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ContaBanco_exa", Parameters.ContaBanco_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registration order follows read order. Reading UsrCad_exa and then DataCad_exa calls
            ''' AddWhereParemeter twice, with UsrCad_exa first.
            ''' </summary>
            Public ReadOnly Property UsrCad_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrCad_exa", Parameters.UsrCad_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The Parameters entry is read by member name on each access, so this filter is always
            ''' paired with Parameters.DataCad_exa and never with another column's entry.
            ''' </summary>
            Public ReadOnly Property DataCad_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCad_exa", Parameters.DataCad_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Uses the same create, register and return sequence as the other columns. Read it
            ''' once and keep the returned object if several settings are needed, rather than
            ''' reading it again.
            ''' </summary>
            Public ReadOnly Property Status_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Status_exa", Parameters.Status_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read of ValCredUAU_exa adds one registration. Code that reads it inside a loop
            ''' of three iterations registers three separate parameters.
            ''' </summary>
            Public ReadOnly Property ValCredUAU_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCredUAU_exa", Parameters.ValCredUAU_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Follows the same pattern for ValCredExtrato_exa. The string "ValCredExtrato_exa"
            ''' must stay identical to the column name the query expects.
            ''' </summary>
            Public ReadOnly Property ValCredExtrato_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCredExtrato_exa", Parameters.ValCredExtrato_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValDifCred_exa is registered with Equal like the other columns. The returned object
            ''' is the only reference the caller gets to the registered parameter.
            ''' </summary>
            Public ReadOnly Property ValDifCred_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValDifCred_exa", Parameters.ValDifCred_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Creates and registers a fresh parameter for ValDebUAU_exa on every access. This
            ''' property keeps no state between reads.
            ''' </summary>
            Public ReadOnly Property ValDebUAU_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValDebUAU_exa", Parameters.ValDebUAU_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDebExtrato_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValDebExtrato_exa", Parameters.ValDebExtrato_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The parameter is built before registration, so construction errors in WhereParameter
            ''' surface before anything is added to the query.
            ''' </summary>
            Public ReadOnly Property ValDifDeb_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValDifDeb_exa", Parameters.ValDifDeb_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Creates the NumeroBancoExtrato_exa filter. The name differs from NumeroBanco_exa
            ''' only by the suffix, so check the string when copying between these two.
            ''' </summary>
            Public ReadOnly Property NumeroBancoExtrato_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumeroBancoExtrato_exa", Parameters.NumeroBancoExtrato_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Creates the ContaBancoExtrato_exa filter. It is a separate column from
            ''' ContaBanco_exa and has its own Parameters entry.
            ''' </summary>
            Public ReadOnly Property ContaBancoExtrato_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ContaBancoExtrato_exa", Parameters.ContaBancoExtrato_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Creates the CNPJCPFExtrato_exa filter. The comparison is Equal, so the stored value
            ''' has to match exactly for a row to satisfy it.
            ''' </summary>
            Public ReadOnly Property CNPJCPFExtrato_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CNPJCPFExtrato_exa", Parameters.CNPJCPFExtrato_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read registers an Equal parameter for StatusConciliacao_exa, so reading it
            ''' twice yields two separate registrations.
            ''' </summary>
            Public ReadOnly Property StatusConciliacao_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("StatusConciliacao_exa", Parameters.StatusConciliacao_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same sequence for ValSaldoIniUau_exa. Note the mixed casing "Uau" in this name
            ''' versus "UAU" in ValCredUAU_exa, and keep the string exactly as written.
            ''' </summary>
            Public ReadOnly Property ValSaldoIniUau_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValSaldoIniUau_exa", Parameters.ValSaldoIniUau_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same sequence for ValCredEletUAU_exa. The property, the string and the Parameters
            ''' member all use the same spelling.
            ''' </summary>
            Public ReadOnly Property ValCredEletUAU_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCredEletUAU_exa", Parameters.ValCredEletUAU_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same sequence for ValDebEletUAU_exa, with one new parameter registered per read.
            ''' </summary>
            Public ReadOnly Property ValDebEletUAU_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValDebEletUAU_exa", Parameters.ValDebEletUAU_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same sequence for ValSaldoFimUau_exa, which also uses "Uau" casing. Renaming it
            ''' would need the string and the Parameters member changed together.
            ''' </summary>
            Public ReadOnly Property ValSaldoFimUau_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValSaldoFimUau_exa", Parameters.ValSaldoFimUau_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds the ValSaldoIniExtrato_exa filter and registers it on the entity's query
            ''' before the caller sees it.
            ''' </summary>
            Public ReadOnly Property ValSaldoIniExtrato_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValSaldoIniExtrato_exa", Parameters.ValSaldoIniExtrato_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds the ValCredEletExtrato_exa filter, again fixed to Equal.
            ''' </summary>
            Public ReadOnly Property ValCredEletExtrato_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCredEletExtrato_exa", Parameters.ValCredEletExtrato_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds the ValDebEletExtrato_exa filter. Like every getter here, it mutates the
            ''' query when read.
            ''' </summary>
            Public ReadOnly Property ValDebEletExtrato_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValDebEletExtrato_exa", Parameters.ValDebEletExtrato_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds the ValSaldoFimExtrato_exa filter with the same create, register and return
            ''' steps.
            ''' </summary>
            Public ReadOnly Property ValSaldoFimExtrato_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValSaldoFimExtrato_exa", Parameters.ValSaldoFimExtrato_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds the ValDifSaldoIni_exa filter. Each read is independent and registers its own
            ''' object.
            ''' </summary>
            Public ReadOnly Property ValDifSaldoIni_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValDifSaldoIni_exa", Parameters.ValDifSaldoIni_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds the ValDifCredElet_exa filter, registered under the entity's QuerySource at
            ''' read time.
            ''' </summary>
            Public ReadOnly Property ValDifCredElet_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValDifCredElet_exa", Parameters.ValDifCredElet_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds the ValDifDebElet_exa filter. The Equal operand and the immediate
            ''' registration match the other columns.
            ''' </summary>
            Public ReadOnly Property ValDifDebElet_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValDifDebElet_exa", Parameters.ValDifDebElet_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds the ValDifSaldoFim_exa filter. Reading it is enough to register it, even if
            ''' the return value is ignored.
            ''' </summary>
            Public ReadOnly Property ValDifSaldoFim_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValDifSaldoFim_exa", Parameters.ValDifSaldoFim_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds the StatusControleFin_exa filter, one registration per read.
            ''' </summary>
            Public ReadOnly Property StatusControleFin_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("StatusControleFin_exa", Parameters.StatusControleFin_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds the CodigoCmf_exa filter with the Equal operand and registers it immediately.
            ''' </summary>
            Public ReadOnly Property CodigoCmf_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodigoCmf_exa", Parameters.CodigoCmf_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds the ObsValidacao_exa filter. Since the operand is Equal, any partial-text
            ''' match has to be arranged outside this class.
            ''' </summary>
            Public ReadOnly Property ObsValidacao_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ObsValidacao_exa", Parameters.ObsValidacao_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds the DataValidacao_exa filter. With Equal, a date filter matches only values
            ''' equal to the supplied one.
            ''' </summary>
            Public ReadOnly Property DataValidacao_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataValidacao_exa", Parameters.DataValidacao_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds the UsrValidou_exa filter and registers it on the entity's query.
            ''' </summary>
            Public ReadOnly Property UsrValidou_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrValidou_exa", Parameters.UsrValidou_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds the PossuiRetroativo_exa filter, following the same create, register and
            ''' return steps.
            ''' </summary>
            Public ReadOnly Property PossuiRetroativo_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PossuiRetroativo_exa", Parameters.PossuiRetroativo_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds the DataExtrato_exa filter. It is a distinct column from DataCad_exa and
            ''' DataValidacao_exa.
            ''' </summary>
            Public ReadOnly Property DataExtrato_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataExtrato_exa", Parameters.DataExtrato_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds the ArquivoExtrato_exa filter and registers one parameter per read.
            ''' </summary>
            Public ReadOnly Property ArquivoExtrato_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ArquivoExtrato_exa", Parameters.ArquivoExtrato_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds the ValSaldoBloqueado24h_exa filter. Its name differs from the next property
            ''' only by "Acima", so keep both strings exact.
            ''' </summary>
            Public ReadOnly Property ValSaldoBloqueado24h_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValSaldoBloqueado24h_exa", Parameters.ValSaldoBloqueado24h_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds the ValSaldoBloqueadoAcima24h_exa filter with the Equal operand.
            ''' </summary>
            Public ReadOnly Property ValSaldoBloqueadoAcima24h_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValSaldoBloqueadoAcima24h_exa", Parameters.ValSaldoBloqueadoAcima24h_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds the NomeArquivo_exa filter. It is registered before it is returned.
            ''' </summary>
            Public ReadOnly Property NomeArquivo_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NomeArquivo_exa", Parameters.NomeArquivo_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds the LocalArquivo_exa filter, the last column property of this tear-off, using
            ''' the same side-effecting getter.
            ''' </summary>
            Public ReadOnly Property LocalArquivo_exa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("LocalArquivo_exa", Parameters.LocalArquivo_exa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


        End Class

#End Region	

    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class AggregateClause

        ''' <summary>
        ''' Stores the entity without any check, so Nothing is accepted here. The stored reference
        ''' is only kept, and this class does not read _entity in the code shown.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Creates the TearOffAggregateParameter on first access, passing this clause, and returns
        ''' that same instance on every later access.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' This null check is what makes the tear-off a single shared instance per clause.
                ' Without it, each column property would get parameters from a different tear-off.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read asks the tear-off for DataAud_exa and stores the result in
        ''' _DataAud_exa_W. Later reads return the stored object, so changes made to it are seen by
        ''' every later caller.
        ''' </summary>
        Public ReadOnly Property DataAud_exa() As AggregateParameter
            Get
                ' A cached Nothing is indistinguishable from "not yet fetched". If the tear-off
                ' returned Nothing, the lookup would repeat on every read.
                If _DataAud_exa_W Is Nothing Then
                    _DataAud_exa_W = TearOff.DataAud_exa
                End If
                Return _DataAud_exa_W
            End Get
        End Property

        ''' <summary>
        ''' Uses the same cache-on-first-read pattern. The first read of any column property also
        ''' forces creation of the tear-off through TearOff.
        ''' </summary>
        Public ReadOnly Property Num_exa() As AggregateParameter
            Get
                If _Num_exa_W Is Nothing Then
                    _Num_exa_W = TearOff.Num_exa
                End If
                Return _Num_exa_W
            End Get
        End Property

        ''' <summary>
        ''' Unlike Empresa_exa in the where tear-off, reading this property twice returns one object
        ''' and does not create a second parameter here.
        ''' </summary>
        Public ReadOnly Property Empresa_exa() As AggregateParameter
            Get
                If _Empresa_exa_W Is Nothing Then
                    _Empresa_exa_W = TearOff.Empresa_exa
                End If
                Return _Empresa_exa_W
            End Get
        End Property

        ''' <summary>
        ''' The first read caches the tear-off's NumeroBanco_exa result in its own field, and later
        ''' reads return that field.
        ''' </summary>
        Public ReadOnly Property NumeroBanco_exa() As AggregateParameter
            Get
                If _NumeroBanco_exa_W Is Nothing Then
                    _NumeroBanco_exa_W = TearOff.NumeroBanco_exa
                End If
                Return _NumeroBanco_exa_W
            End Get
        End Property

        ''' <summary>
        ''' Caches ContaBanco_exa in _ContaBanco_exa_W. Each column has its own field, so caching
        ''' one column never affects another.
        ''' </summary>
        Public ReadOnly Property ContaBanco_exa() As AggregateParameter
            Get
                If _ContaBanco_exa_W Is Nothing Then
                    _ContaBanco_exa_W = TearOff.ContaBanco_exa
                End If
                Return _ContaBanco_exa_W
            End Get
        End Property

        ''' <summary>
        ''' Caches UsrCad_exa on first read and returns the same instance afterwards.
        ''' </summary>
        Public ReadOnly Property UsrCad_exa() As AggregateParameter
            Get
                If _UsrCad_exa_W Is Nothing Then
                    _UsrCad_exa_W = TearOff.UsrCad_exa
                End If
                Return _UsrCad_exa_W
            End Get
        End Property

        ''' <summary>
        ''' Caches DataCad_exa. The cache lives as long as this AggregateClause instance.
        ''' </summary>
        Public ReadOnly Property DataCad_exa() As AggregateParameter
            Get
                If _DataCad_exa_W Is Nothing Then
                    _DataCad_exa_W = TearOff.DataCad_exa
                End If
                Return _DataCad_exa_W
            End Get
        End Property

        ''' <summary>
        ''' Caches Status_exa via the shared tear-off.
        ''' </summary>
        Public ReadOnly Property Status_exa() As AggregateParameter
            Get
                If _Status_exa_W Is Nothing Then
                    _Status_exa_W = TearOff.Status_exa
                End If
                Return _Status_exa_W
            End Get
        End Property

        ''' <summary>
        ''' Caches ValCredUAU_exa. The field name adds a "_W" suffix to the column name.
        ''' </summary>
        Public ReadOnly Property ValCredUAU_exa() As AggregateParameter
            Get
                If _ValCredUAU_exa_W Is Nothing Then
                    _ValCredUAU_exa_W = TearOff.ValCredUAU_exa
                End If
                Return _ValCredUAU_exa_W
            End Get
        End Property

        ''' <summary>
        ''' Caches ValCredExtrato_exa in its matching field.
        ''' </summary>
        Public ReadOnly Property ValCredExtrato_exa() As AggregateParameter
            Get
                If _ValCredExtrato_exa_W Is Nothing Then
                    _ValCredExtrato_exa_W = TearOff.ValCredExtrato_exa
                End If
                Return _ValCredExtrato_exa_W
            End Get
        End Property

        ''' <summary>
        ''' Caches ValDifCred_exa after the first lookup.
        ''' </summary>
        Public ReadOnly Property ValDifCred_exa() As AggregateParameter
            Get
                If _ValDifCred_exa_W Is Nothing Then
                    _ValDifCred_exa_W = TearOff.ValDifCred_exa
                End If
                Return _ValDifCred_exa_W
            End Get
        End Property

        ''' <summary>
        ''' Caches ValDebUAU_exa. Later reads never consult the tear-off again.
        ''' </summary>
        Public ReadOnly Property ValDebUAU_exa() As AggregateParameter
            Get
                If _ValDebUAU_exa_W Is Nothing Then
                    _ValDebUAU_exa_W = TearOff.ValDebUAU_exa
                End If
                Return _ValDebUAU_exa_W
            End Get
        End Property

        ''' <summary>
        ''' Caches ValDebExtrato_exa using the same lazy pattern.
        ''' </summary>
        Public ReadOnly Property ValDebExtrato_exa() As AggregateParameter
            Get
                If _ValDebExtrato_exa_W Is Nothing Then
                    _ValDebExtrato_exa_W = TearOff.ValDebExtrato_exa
                End If
                Return _ValDebExtrato_exa_W
            End Get
        End Property

        ''' <summary>
        ''' Caches ValDifDeb_exa on first read.
        ''' </summary>
        Public ReadOnly Property ValDifDeb_exa() As AggregateParameter
            Get
                If _ValDifDeb_exa_W Is Nothing Then
                    _ValDifDeb_exa_W = TearOff.ValDifDeb_exa
                End If
                Return _ValDifDeb_exa_W
            End Get
        End Property

        ''' <summary>
        ''' Caches NumeroBancoExtrato_exa, kept separate from the NumeroBanco_exa cache.
        ''' </summary>
        Public ReadOnly Property NumeroBancoExtrato_exa() As AggregateParameter
            Get
                If _NumeroBancoExtrato_exa_W Is Nothing Then
                    _NumeroBancoExtrato_exa_W = TearOff.NumeroBancoExtrato_exa
                End If
                Return _NumeroBancoExtrato_exa_W
            End Get
        End Property

        ''' <summary>
        ''' Caches ContaBancoExtrato_exa, kept separate from the ContaBanco_exa cache.
        ''' </summary>
        Public ReadOnly Property ContaBancoExtrato_exa() As AggregateParameter
            Get
                If _ContaBancoExtrato_exa_W Is Nothing Then
                    _ContaBancoExtrato_exa_W = TearOff.ContaBancoExtrato_exa
                End If
                Return _ContaBancoExtrato_exa_W
            End Get
        End Property

        ''' <summary>
        ''' Caches CNPJCPFExtrato_exa. Like every column property in this class, it returns the same
        ''' object after the first read.
        ''' </summary>
        Public ReadOnly Property CNPJCPFExtrato_exa() As AggregateParameter
            Get
                If _CNPJCPFExtrato_exa_W Is Nothing Then
                    _CNPJCPFExtrato_exa_W = TearOff.CNPJCPFExtrato_exa
                End If
                Return _CNPJCPFExtrato_exa_W
            End Get
        End Property

        ''' <summary>
        ''' One cache field per column. Each starts as Nothing and is filled only by the matching
        ''' property's first read.
        ''' </summary>
        Private _DataAud_exa_W As AggregateParameter = Nothing
        Private _Num_exa_W As AggregateParameter = Nothing
        Private _Empresa_exa_W As AggregateParameter = Nothing
        Private _NumeroBanco_exa_W As AggregateParameter = Nothing
        Private _ContaBanco_exa_W As AggregateParameter = Nothing
        Private _UsrCad_exa_W As AggregateParameter = Nothing
        Private _DataCad_exa_W As AggregateParameter = Nothing
        Private _Status_exa_W As AggregateParameter = Nothing
        Private _ValCredUAU_exa_W As AggregateParameter = Nothing
        Private _ValCredExtrato_exa_W As AggregateParameter = Nothing
        Private _ValDifCred_exa_W As AggregateParameter = Nothing
        Private _ValDebUAU_exa_W As AggregateParameter = Nothing
        Private _ValDebExtrato_exa_W As AggregateParameter = Nothing
        Private _ValDifDeb_exa_W As AggregateParameter = Nothing
        Private _NumeroBancoExtrato_exa_W As AggregateParameter = Nothing
        Private _ContaBancoExtrato_exa_W As AggregateParameter = Nothing
        Private _CNPJCPFExtrato_exa_W As AggregateParameter = Nothing
        Private _StatusConciliacao_exa_W As AggregateParameter = Nothing
        Private _ValSaldoIniUau_exa_W As AggregateParameter = Nothing
        Private _ValCredEletUAU_exa_W As AggregateParameter = Nothing
        Private _ValDebEletUAU_exa_W As AggregateParameter = Nothing
        Private _ValSaldoFimUau_exa_W As AggregateParameter = Nothing
        Private _ValSaldoIniExtrato_exa_W As AggregateParameter = Nothing
        Private _ValCredEletExtrato_exa_W As AggregateParameter = Nothing
        Private _ValDebEletExtrato_exa_W As AggregateParameter = Nothing
        Private _ValSaldoFimExtrato_exa_W As AggregateParameter = Nothing
        Private _ValDifSaldoIni_exa_W As AggregateParameter = Nothing
        Private _ValDifCredElet_exa_W As AggregateParameter = Nothing
        Private _ValDifDebElet_exa_W As AggregateParameter = Nothing
        Private _ValDifSaldoFim_exa_W As AggregateParameter = Nothing
        Private _StatusControleFin_exa_W As AggregateParameter = Nothing
        Private _CodigoCmf_exa_W As AggregateParameter = Nothing
        Private _ObsValidacao_exa_W As AggregateParameter = Nothing
        Private _DataValidacao_exa_W As AggregateParameter = Nothing
        Private _UsrValidou_exa_W As AggregateParameter = Nothing
        Private _PossuiRetroativo_exa_W As AggregateParameter = Nothing
        Private _DataExtrato_exa_W As AggregateParameter = Nothing
        Private _ArquivoExtrato_exa_W As AggregateParameter = Nothing
        Private _ValSaldoBloqueado24h_exa_W As AggregateParameter = Nothing
        Private _ValSaldoBloqueadoAcima24h_exa_W As AggregateParameter = Nothing
        Private _NomeArquivo_exa_W As AggregateParameter = Nothing
        Private _LocalArquivo_exa_W As AggregateParameter = Nothing

        ''' <summary>
        ''' _entity is assigned once, in the constructor. _tearOff stays Nothing until TearOff is
        ''' first read.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class


#End Region
End Class
