' Builds equality filters and aggregate selections for the entity's columns through two nested
' helpers that work against one entity and its query. In the where clause, each
' TearOffWhereParameter getter creates a WhereParameter for its column and registers it with the
' entity's query right away. The WhereClause properties cache the first such parameter per column,
' so repeated reads register it only once. WhereClauseReset empties every where cache and then
' flushes the query's where parameters, so the next read of a column registers a new parameter.
' The AggregateClause holds its own entity, creates its TearOffAggregateParameter on first use,
' and caches one AggregateParameter per column in the same lazy way.
Partial Public MustInherit Class _DadosProcParam
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
	Partial Public Class WhereClause

#Region "TearOff's"

    ''' <summary>
    ''' ComVisible(False) keeps this helper out of COM type libraries even if the assembly is
    ''' exposed to COM. Every property here is a factory with a side effect: each read builds a new
    ''' equality WhereParameter and adds it to the owning clause's entity query. Reading the same
    ''' property twice therefore adds two separate filters. The caching WhereClause properties exist
    ''' to turn this into one registration per column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TearOffWhereParameter

        ''' <summary>
        ''' This is a back-reference to the owning WhereClause. Every getter reaches through it to
        ''' _entity, Query and QuerySource, so a tear-off built for one clause always registers into
        ''' that clause's entity and no other.
        ''' </summary>
        Private _clause As _DadosProcParam.WhereClause

        ''' <summary>
        ''' Nothing is checked here. A Nothing clause is accepted and only fails on the first
        ''' property read, with a NullReferenceException when _clause._entity is dereferenced.
        ''' </summary>
        Public Sub New(ByVal clause As _DadosProcParam.WhereClause)
            Me._clause = clause
        End Sub

        ''' <summary>
        ''' For example, two reads of Empresa_ProcPar give two distinct objects, and both stay
        ''' registered in the entity's query as equality filters on that column.
        ''' </summary>
        Public ReadOnly Property Empresa_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   ' The column is named by a string literal, not by the property, so renaming the
                   ' property leaves the filtered column unchanged. The second argument is the
                   ' matching Parameters member, and the operand is fixed at Equal for every
                   ' column in this class.
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Empresa_ProcPar", Parameters.Empresa_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   ' Registration happens inside the getter, before the caller sees the object,
                   ' and uses the entity's current QuerySource. A bare read, with the result
                   ' discarded, is therefore enough to add a filter.
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   ' This is the same instance that was passed to AddWhereParemeter. The
                   ' WhereClause caches can keep it and hand it back later without registering it
                   ' again.
                   Return where
                End Get
        End Property

        ''' <summary>
        ''' Follows the same build, register and return sequence for Obra_ProcPar. Each read adds
        ''' another Obra_ProcPar parameter to the query.
        ''' </summary>
        Public ReadOnly Property Obra_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Obra_ProcPar", Parameters.Obra_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        ''' <summary>
        ''' No guard prevents repeated reads. Three reads of NumProc_ProcPar leave three
        ''' NumProc_ProcPar parameters registered.
        ''' </summary>
        Public ReadOnly Property NumProc_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("NumProc_ProcPar", Parameters.NumProc_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        ''' <summary>
        ''' The operand is always Equal here. A CasaDecQtde_ProcPar filter built through this getter
        ''' starts out as an equality test.
        ''' </summary>
        Public ReadOnly Property CasaDecQtde_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("CasaDecQtde_ProcPar", Parameters.CasaDecQtde_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        Public ReadOnly Property CasaDecPreco_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("CasaDecPreco_ProcPar", Parameters.CasaDecPreco_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        ''' <summary>
        ''' CodDepartamento_ProcPar is registered against QuerySource as it stands at the moment of
        ''' the read, not when the query later runs.
        ''' </summary>
        Public ReadOnly Property CodDepartamento_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("CodDepartamento_ProcPar", Parameters.CodDepartamento_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        Public ReadOnly Property ReterImposto_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("ReterImposto_ProcPar", Parameters.ReterImposto_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        Public ReadOnly Property TipoImposto_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("TipoImposto_ProcPar", Parameters.TipoImposto_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        ''' <summary>
        ''' Aliquota_ProcPar gets the same Equal operand as the text and flag columns; the getter
        ''' does not vary by column type.
        ''' </summary>
        Public ReadOnly Property Aliquota_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Aliquota_ProcPar", Parameters.Aliquota_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        Public ReadOnly Property DataBaseImposto_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("DataBaseImposto_ProcPar", Parameters.DataBaseImposto_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        ''' <summary>
        ''' Each read of Protocolo_ProcPar creates a fresh object, so two reads never share state
        ''' with each other.
        ''' </summary>
        Public ReadOnly Property Protocolo_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Protocolo_ProcPar", Parameters.Protocolo_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        Public ReadOnly Property Adiantamento_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Adiantamento_ProcPar", Parameters.Adiantamento_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        Public ReadOnly Property TipoFolha_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("TipoFolha_ProcPar", Parameters.TipoFolha_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        ''' <summary>
        ''' PorcJuro_ProcPar follows the same pattern as its neighbours: one new parameter and one
        ''' registration per read.
        ''' </summary>
        Public ReadOnly Property PorcJuro_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("PorcJuro_ProcPar", Parameters.PorcJuro_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        Public ReadOnly Property PorcMulta_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("PorcMulta_ProcPar", Parameters.PorcMulta_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        Public ReadOnly Property TipoJuro_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("TipoJuro_ProcPar", Parameters.TipoJuro_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        Public ReadOnly Property QtdeParcelas_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("QtdeParcelas_ProcPar", Parameters.QtdeParcelas_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        ''' <summary>
        ''' Reading Retroagir_ProcPar from this tear-off bypasses any cache and always registers
        ''' again.
        ''' </summary>
        Public ReadOnly Property Retroagir_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Retroagir_ProcPar", Parameters.Retroagir_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        Public ReadOnly Property NumCsf_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("NumCsf_ProcPar", Parameters.NumCsf_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        Public ReadOnly Property NumCidPracaPgto_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("NumCidPracaPgto_ProcPar", Parameters.NumCidPracaPgto_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        ''' <summary>
        ''' ChaveNFe_ProcPar is passed to the constructor exactly as written, including its mixed
        ''' case.
        ''' </summary>
        Public ReadOnly Property ChaveNFe_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("ChaveNFe_ProcPar", Parameters.ChaveNFe_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        Public ReadOnly Property StatusNFe_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("StatusNFe_ProcPar", Parameters.StatusNFe_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        Public ReadOnly Property EmpresaProcPaiReemb_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("EmpresaProcPaiReemb_ProcPar", Parameters.EmpresaProcPaiReemb_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        Public ReadOnly Property ObraProcPaiReemb_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("ObraProcPaiReemb_ProcPar", Parameters.ObraProcPaiReemb_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        Public ReadOnly Property NumProcPaiReemb_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("NumProcPaiReemb_ProcPar", Parameters.NumProcPaiReemb_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        ''' <summary>
        ''' The lower-case "procpar" suffix is kept both in the property name and in the literal
        ''' passed to the constructor. The literal is what the query receives, so matching it to the
        ''' other columns' casing would change the name sent.
        ''' </summary>
        Public ReadOnly Property ApropDataPgto_procpar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("ApropDataPgto_procpar", Parameters.ApropDataPgto_procpar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        Public ReadOnly Property ObservacaoErro_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("ObservacaoErro_ProcPar", Parameters.ObservacaoErro_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        ''' <summary>
        ''' NumCimp_procpar also keeps its lower-case suffix in the column literal, like
        ''' ApropDataPgto_procpar.
        ''' </summary>
        Public ReadOnly Property NumCimp_procpar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("NumCimp_procpar", Parameters.NumCimp_procpar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        Public ReadOnly Property MedicaoZero_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("MedicaoZero_ProcPar", Parameters.MedicaoZero_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        Public ReadOnly Property StatusReemb_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("StatusReemb_ProcPar", Parameters.StatusReemb_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

        ''' <summary>
        ''' Frete_ProcPar is the last column handled by the tear-off. Like the others, it adds a new
        ''' equality parameter on every read.
        ''' </summary>
        Public ReadOnly Property Frete_ProcPar() As Talledex.UAU.DAL.WhereParameter
                Get
                   Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Frete_ProcPar", Parameters.Frete_ProcPar, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                   Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                   Return where
                End Get
        End Property

    End Class

#End Region

#Region "WhereParameter TearOff's"

    ''' <summary>
    ''' On the first read, _PorcMulta_ProcPar_W is Nothing, so TearOff.PorcMulta_ProcPar builds and
    ''' registers one parameter and the field keeps it. A second read skips the If and returns that
    ''' same object, so the query still holds one PorcMulta_ProcPar filter. After WhereClauseReset
    ''' the field is Nothing again, and the next read registers a new one.
    ''' </summary>
    Public ReadOnly Property PorcMulta_ProcPar() As Talledex.UAU.DAL.WhereParameter
            Get
                ' The field being Nothing is the only state tested; there is no separate flag.
                ' Assigning Nothing to the field is therefore all it takes to make the next read
                ' register again.
                If _PorcMulta_ProcPar_W Is Nothing Then
                    _PorcMulta_ProcPar_W = TearOff.PorcMulta_ProcPar
                End If
                Return _PorcMulta_ProcPar_W
            End Get
    End Property
    ''' <summary>
    ''' This is the same lazy cache for TipoJuro_ProcPar: at most one registration between resets,
    ''' however often it is read.
    ''' </summary>
    Public ReadOnly Property TipoJuro_ProcPar() As Talledex.UAU.DAL.WhereParameter
            Get
                If _TipoJuro_ProcPar_W Is Nothing Then
                    _TipoJuro_ProcPar_W = TearOff.TipoJuro_ProcPar
                End If
                Return _TipoJuro_ProcPar_W
            End Get
    End Property
    ''' <summary>
    ''' QtdeParcelas_ProcPar reaches the tear-off only while its field is empty.
    ''' </summary>
    Public ReadOnly Property QtdeParcelas_ProcPar() As Talledex.UAU.DAL.WhereParameter
            Get
                If _QtdeParcelas_ProcPar_W Is Nothing Then
                    _QtdeParcelas_ProcPar_W = TearOff.QtdeParcelas_ProcPar
                End If
                Return _QtdeParcelas_ProcPar_W
            End Get
    End Property
    ''' <summary>
    ''' Retroagir_ProcPar is cached after the first read; later reads return the stored parameter
    ''' without touching the query.
    ''' </summary>
    Public ReadOnly Property Retroagir_ProcPar() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Retroagir_ProcPar_W Is Nothing Then
                    _Retroagir_ProcPar_W = TearOff.Retroagir_ProcPar
                End If
                Return _Retroagir_ProcPar_W
            End Get
    End Property
    Public ReadOnly Property NumCsf_ProcPar() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumCsf_ProcPar_W Is Nothing Then
                    _NumCsf_ProcPar_W = TearOff.NumCsf_ProcPar
                End If
                Return _NumCsf_ProcPar_W
            End Get
    End Property
    Public ReadOnly Property NumCidPracaPgto_ProcPar() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumCidPracaPgto_ProcPar_W Is Nothing Then
                    _NumCidPracaPgto_ProcPar_W = TearOff.NumCidPracaPgto_ProcPar
                End If
                Return _NumCidPracaPgto_ProcPar_W
            End Get
    End Property
    ''' <summary>
    ''' ChaveNFe_ProcPar is built and registered once, then served from _ChaveNFe_ProcPar_W until a
    ''' reset clears it.
    ''' </summary>
    Public ReadOnly Property ChaveNFe_ProcPar() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ChaveNFe_ProcPar_W Is Nothing Then
                    _ChaveNFe_ProcPar_W = TearOff.ChaveNFe_ProcPar
                End If
                Return _ChaveNFe_ProcPar_W
            End Get
    End Property
    Public ReadOnly Property StatusNFe_ProcPar() As Talledex.UAU.DAL.WhereParameter
            Get
                If _StatusNFe_ProcPar_W Is Nothing Then
                    _StatusNFe_ProcPar_W = TearOff.StatusNFe_ProcPar
                End If
                Return _StatusNFe_ProcPar_W
            End Get
    End Property
    Public ReadOnly Property EmpresaProcPaiReemb_ProcPar() As Talledex.UAU.DAL.WhereParameter
            Get
                If _EmpresaProcPaiReemb_ProcPar_W Is Nothing Then
                    _EmpresaProcPaiReemb_ProcPar_W = TearOff.EmpresaProcPaiReemb_ProcPar
                End If
                Return _EmpresaProcPaiReemb_ProcPar_W
            End Get
    End Property
    ''' <summary>
    ''' ObraProcPaiReemb_ProcPar uses its own field, so caching one column never affects whether
    ''' another column registers.
    ''' </summary>
    Public ReadOnly Property ObraProcPaiReemb_ProcPar() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ObraProcPaiReemb_ProcPar_W Is Nothing Then
                    _ObraProcPaiReemb_ProcPar_W = TearOff.ObraProcPaiReemb_ProcPar
                End If
                Return _ObraProcPaiReemb_ProcPar_W
            End Get
    End Property
    Public ReadOnly Property NumProcPaiReemb_ProcPar() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumProcPaiReemb_ProcPar_W Is Nothing Then
                    _NumProcPaiReemb_ProcPar_W = TearOff.NumProcPaiReemb_ProcPar
                End If
                Return _NumProcPaiReemb_ProcPar_W
            End Get
    End Property
    ''' <summary>
    ''' This cached property keeps the lower-case suffix of ApropDataPgto_procpar, matching both the
    ''' tear-off property and the reset line for _ApropDataPgto_procpar_W.
    ''' </summary>
    Public ReadOnly Property ApropDataPgto_procpar() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ApropDataPgto_procpar_W Is Nothing Then
                    _ApropDataPgto_procpar_W = TearOff.ApropDataPgto_procpar
                End If
                Return _ApropDataPgto_procpar_W
            End Get
    End Property
    Public ReadOnly Property ObservacaoErro_ProcPar() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ObservacaoErro_ProcPar_W Is Nothing Then
                    _ObservacaoErro_ProcPar_W = TearOff.ObservacaoErro_ProcPar
                End If
                Return _ObservacaoErro_ProcPar_W
            End Get
    End Property
    Public ReadOnly Property NumCimp_procpar() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumCimp_procpar_W Is Nothing Then
                    _NumCimp_procpar_W = TearOff.NumCimp_procpar
                End If
                Return _NumCimp_procpar_W
            End Get
    End Property
    ''' <summary>
    ''' MedicaoZero_ProcPar registers on the first read only, and its field is one of those cleared
    ''' by WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property MedicaoZero_ProcPar() As Talledex.UAU.DAL.WhereParameter
            Get
                If _MedicaoZero_ProcPar_W Is Nothing Then
                    _MedicaoZero_ProcPar_W = TearOff.MedicaoZero_ProcPar
                End If
                Return _MedicaoZero_ProcPar_W
            End Get
    End Property
    Public ReadOnly Property StatusReemb_ProcPar() As Talledex.UAU.DAL.WhereParameter
            Get
                If _StatusReemb_ProcPar_W Is Nothing Then
                    _StatusReemb_ProcPar_W = TearOff.StatusReemb_ProcPar
                End If
                Return _StatusReemb_ProcPar_W
            End Get
    End Property
    ''' <summary>
    ''' Frete_ProcPar has the same once-per-reset registration as the other cached where properties.
    ''' </summary>
    Public ReadOnly Property Frete_ProcPar() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Frete_ProcPar_W Is Nothing Then
                    _Frete_ProcPar_W = TearOff.Frete_ProcPar
                End If
                Return _Frete_ProcPar_W
            End Get
    End Property

#End Region

		''' <summary>
		''' Clears all 31 cached where parameters and then flushes the entity query's where
		''' parameters. Clearing the caches matters: a property whose field still held an object
		''' would return it without going through TearOff, so reading it would never add a fresh
		''' parameter to the query.
		''' </summary>
		Public Sub WhereClauseReset()

		' Each assignment pairs with one column. A column given a cached where property also needs
		' a line here; otherwise its old parameter survives resets and is never registered again.
		_Empresa_ProcPar_W = Nothing
        _Obra_ProcPar_W = Nothing
        _NumProc_ProcPar_W = Nothing
        _CasaDecQtde_ProcPar_W = Nothing
        _CasaDecPreco_ProcPar_W = Nothing
        _CodDepartamento_ProcPar_W = Nothing
        _ReterImposto_ProcPar_W = Nothing
        _TipoImposto_ProcPar_W = Nothing
        _Aliquota_ProcPar_W = Nothing
        _DataBaseImposto_ProcPar_W = Nothing
        _Protocolo_ProcPar_W = Nothing
        _Adiantamento_ProcPar_W = Nothing
        _TipoFolha_ProcPar_W = Nothing
        _PorcJuro_ProcPar_W = Nothing
        _PorcMulta_ProcPar_W = Nothing
        _TipoJuro_ProcPar_W = Nothing
        _QtdeParcelas_ProcPar_W = Nothing
        _Retroagir_ProcPar_W = Nothing
        _NumCsf_ProcPar_W = Nothing
        _NumCidPracaPgto_ProcPar_W = Nothing
        _ChaveNFe_ProcPar_W = Nothing
        _StatusNFe_ProcPar_W = Nothing
        _EmpresaProcPaiReemb_ProcPar_W = Nothing
        _ObraProcPaiReemb_ProcPar_W = Nothing
        _NumProcPaiReemb_ProcPar_W = Nothing
        _ApropDataPgto_procpar_W = Nothing
        _ObservacaoErro_ProcPar_W = Nothing
        _NumCimp_procpar_W = Nothing
        _MedicaoZero_ProcPar_W = Nothing
        _StatusReemb_ProcPar_W = Nothing
        _Frete_ProcPar_W = Nothing
			' The flush runs after every cache is emptied and targets the same entity Query that
			' the tear-off getters register into. Where state is reset on both the cache side and
			' the query side in a single call.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	End Class

#End Region	

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class AggregateClause

		''' <summary>
		''' Only the entity is stored here, and nothing is checked. The TearOff property later hands
		''' this clause, not the entity, to TearOffAggregateParameter.
		''' </summary>
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Creates the TearOffAggregateParameter on the first read and reuses it on every later
		''' read. All the cached aggregate properties go through here, so they share one tear-off
		''' per clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' The same Nothing test as the column caches applies here: while _tearOff is
				' Nothing a new tear-off is made, and after that the same one is returned.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"

		''' <summary>
		''' On the first read, _Empresa_ProcPar_W is Nothing, so the value comes from
		''' TearOff.Empresa_ProcPar and is stored. Later reads return that stored AggregateParameter
		''' without consulting the tear-off again.
		''' </summary>
		Public ReadOnly Property Empresa_ProcPar() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Empresa_ProcPar_W Is Nothing Then
					_Empresa_ProcPar_W = TearOff.Empresa_ProcPar
				End If
				Return _Empresa_ProcPar_W
			End Get
		End Property

		Public ReadOnly Property Obra_ProcPar() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Obra_ProcPar_W Is Nothing Then
					_Obra_ProcPar_W = TearOff.Obra_ProcPar
				End If
				Return _Obra_ProcPar_W
			End Get
		End Property

		''' <summary>
		''' NumProc_ProcPar reads the tear-off only while its cache field is empty.
		''' </summary>
		Public ReadOnly Property NumProc_ProcPar() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _NumProc_ProcPar_W Is Nothing Then
					_NumProc_ProcPar_W = TearOff.NumProc_ProcPar
				End If
				Return _NumProc_ProcPar_W
			End Get
		End Property

		Public ReadOnly Property CasaDecQtde_ProcPar() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CasaDecQtde_ProcPar_W Is Nothing Then
					_CasaDecQtde_ProcPar_W = TearOff.CasaDecQtde_ProcPar
				End If
				Return _CasaDecQtde_ProcPar_W
			End Get
		End Property

		Public ReadOnly Property CasaDecPreco_ProcPar() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CasaDecPreco_ProcPar_W Is Nothing Then
					_CasaDecPreco_ProcPar_W = TearOff.CasaDecPreco_ProcPar
				End If
				Return _CasaDecPreco_ProcPar_W
			End Get
		End Property

		Public ReadOnly Property CodDepartamento_ProcPar() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CodDepartamento_ProcPar_W Is Nothing Then
					_CodDepartamento_ProcPar_W = TearOff.CodDepartamento_ProcPar
				End If
				Return _CodDepartamento_ProcPar_W
			End Get
		End Property

		''' <summary>
		''' ReterImposto_ProcPar gets its own cache slot, independent of the other columns.
		''' </summary>
		Public ReadOnly Property ReterImposto_ProcPar() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ReterImposto_ProcPar_W Is Nothing Then
					_ReterImposto_ProcPar_W = TearOff.ReterImposto_ProcPar
				End If
				Return _ReterImposto_ProcPar_W
			End Get
		End Property

		Public ReadOnly Property TipoImposto_ProcPar() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _TipoImposto_ProcPar_W Is Nothing Then
					_TipoImposto_ProcPar_W = TearOff.TipoImposto_ProcPar
				End If
				Return _TipoImposto_ProcPar_W
			End Get
		End Property

		Public ReadOnly Property Aliquota_ProcPar() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Aliquota_ProcPar_W Is Nothing Then
					_Aliquota_ProcPar_W = TearOff.Aliquota_ProcPar
				End If
				Return _Aliquota_ProcPar_W
			End Get
		End Property

		''' <summary>
		''' DataBaseImposto_ProcPar is cached after its first read, like the other aggregate
		''' columns.
		''' </summary>
		Public ReadOnly Property DataBaseImposto_ProcPar() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DataBaseImposto_ProcPar_W Is Nothing Then
					_DataBaseImposto_ProcPar_W = TearOff.DataBaseImposto_ProcPar
				End If
				Return _DataBaseImposto_ProcPar_W
			End Get
		End Property

		#End Region	

		''' <summary>
		''' There is one cache slot per column, and each starts as Nothing. A slot is filled the
		''' first time its matching property reads the tear-off and is returned unchanged after
		''' that.
		''' </summary>
		Private _Empresa_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Obra_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NumProc_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _CasaDecQtde_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _CasaDecPreco_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _CodDepartamento_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _ReterImposto_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _TipoImposto_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Aliquota_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DataBaseImposto_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Protocolo_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Adiantamento_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _TipoFolha_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _PorcJuro_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _PorcMulta_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _TipoJuro_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _QtdeParcelas_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Retroagir_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NumCsf_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NumCidPracaPgto_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _ChaveNFe_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _StatusNFe_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _EmpresaProcPaiReemb_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _ObraProcPaiReemb_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NumProcPaiReemb_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _ApropDataPgto_procpar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _ObservacaoErro_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NumCimp_procpar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _MedicaoZero_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _StatusReemb_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Frete_ProcPar_W As Talledex.UAU.DAL.AggregateParameter = Nothing

		Private _entity As Talledex.UAU.DAL.BusinessEntity
		''' <summary>
		''' Stays Nothing until TearOff is first read; from then on it holds the single tear-off
		''' used by this clause.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
	End Class

#End Region	

End Class
