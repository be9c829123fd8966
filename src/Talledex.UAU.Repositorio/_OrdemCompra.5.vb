' Builds equality filter conditions on the _Ocp columns and registers them with the query of the
' BusinessEntity the clause was created for. WhereClause keeps that entity and creates one
' TearOffWhereParameter on demand. Each TearOff property makes a new WhereParameter with the Equal
' operand and passes it, together with the entity's QuerySource, to the entity's
' Query.AddWhereParemeter. The WhereClause properties of the same names cache the first parameter
' the tear-off returns, so a column read through them is registered once, while every read through
' TearOff registers another condition. WhereClauseReset drops all cached parameters and flushes
' the query's where parameters, so the next reads start a new set of conditions.
Imports System
Imports System.Data.SqlClient

Imports UAU.DAL
Imports UAUADODB

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.SqlClientEntity


Partial Public MustInherit Class _OrdemCompra
    Inherits SqlClientEntity

    Partial Public Class WhereClause

        ''' <summary>
        ''' The entity must not be Nothing. The constructor does not check it, but every column
        ''' getter dereferences its Query and QuerySource, so a missing entity fails at the first
        ''' column read rather than here.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Lazily creates one TearOffWhereParameter per clause and reuses it, so all tear-off reads
        ''' of one clause go through the same object. That object holds only a back reference to
        ''' this clause and no per-column cache.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' This is Nothing only before the first read. WhereClauseReset does not clear it,
                ' since the tear-off carries no column state that a reset would need to drop.
                If _tearOff Is Nothing Then
                    ' Passing Me lets the tear-off reach this clause's entity, and through it the
                    ' query, by way of its _clause field.
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        #Region "TearOff's"
        ''' <summary>
        ''' ComVisible(False) keeps COM interop from exposing this nested type, while .NET callers
        ''' still use it through WhereClause.TearOff.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The clause is stored once here. Every column getter below goes through it to reach
            ''' the entity, so a tear-off built with Nothing would fail on its first column read.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
            ''' <summary>
            ''' Each read builds a new Equal condition on Empresa_Ocp from the matching Parameters
            ''' entry and adds it to the entity's query. Reading this twice therefore registers two
            ''' conditions, while WhereClause.Empresa_Ocp reads it once and caches the result.
            ''' </summary>
            Public ReadOnly Property Empresa_Ocp() As WhereParameter
                Get
                    ' The first argument is the column name as a literal string, independent of
                    ' the property name, so renaming the property alone does not change which
                    ' column is filtered. The operand is Equal here, as it is in every getter of
                    ' this class.
                    Dim where As WhereParameter = New WhereParameter("Empresa_Ocp", Parameters.Empresa_Ocp, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so even a read made only to inspect
                    ' the property adds a condition to the query, under the entity's current
                    ' QuerySource.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same steps as Empresa_Ocp for the Obra_Ocp column: a fresh parameter per read, added
            ''' to the query before it is returned.
            ''' </summary>
            Public ReadOnly Property Obra_Ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Obra_Ocp", Parameters.Obra_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumeroOC_Ocp() As WhereParameter
                Get
                    ' The column string, the Parameters entry and the property name all read
                    ' NumeroOC_Ocp; the three must be kept in step by hand, since nothing here
                    ' ties them together.
                    Dim where As WhereParameter = New WhereParameter("NumeroOC_Ocp", Parameters.NumeroOC_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodForn_Ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodForn_Ocp", Parameters.CodForn_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataGer_Ocp() As WhereParameter
                Get
                    ' This column also gets an Equal condition; no getter in this class chooses a
                    ' different operand per column.
                    Dim where As WhereParameter = New WhereParameter("DataGer_Ocp", Parameters.DataGer_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Usuario_Ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Usuario_Ocp", Parameters.Usuario_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsPag_Ocp() As WhereParameter
                Get
                    ' Like every tear-off getter, this one neither reuses nor looks for an earlier
                    ' ObsPag_Ocp condition, so duplicates are the caller's choice.
                    Dim where As WhereParameter = New WhereParameter("ObsPag_Ocp", Parameters.ObsPag_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EndPag_Ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EndPag_Ocp", Parameters.EndPag_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsEntreg_Ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ObsEntreg_Ocp", Parameters.ObsEntreg_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EndEntr_Ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EndEntr_Ocp", Parameters.EndEntr_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contato_Ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Contato_Ocp", Parameters.Contato_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_Ocp() As WhereParameter
                Get
                    ' Builds the Tipo_Ocp condition the same way; a call through
                    ' WhereClause.Tipo_Ocp reaches this getter only while its cache field is
                    ' Nothing.
                    Dim where As WhereParameter = New WhereParameter("Tipo_Ocp", Parameters.Tipo_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpPaga_Ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EmpPaga_Ocp", Parameters.EmpPaga_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpFatura_Ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EmpFatura_Ocp", Parameters.EmpFatura_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desc_Ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Desc_Ocp", Parameters.Desc_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPgto_Ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoPgto_Ocp", Parameters.TipoPgto_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TemFrete_Ocp() As WhereParameter
                Get
                    ' Reading TearOff.TemFrete_Ocp after WhereClause.TemFrete_Ocp has been read
                    ' leaves two TemFrete_Ocp conditions in the query, because the tear-off
                    ' ignores the clause's cache.
                    Dim where As WhereParameter = New WhereParameter("TemFrete_Ocp", Parameters.TemFrete_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoEndPag_Ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoEndPag_Ocp", Parameters.TipoEndPag_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoEndEntr_Ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoEndEntr_Ocp", Parameters.TipoEndEntr_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCot_Ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumCot_Ocp", Parameters.NumCot_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Origem_Ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Origem_Ocp", Parameters.Origem_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_Ocp() As WhereParameter
                Get
                    ' Each call creates a distinct WhereParameter, so objects returned by two
                    ' reads of Obs_Ocp are never the same instance.
                    Dim where As WhereParameter = New WhereParameter("Obs_Ocp", Parameters.Obs_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TransfCusto_Ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TransfCusto_Ocp", Parameters.TransfCusto_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Anexos_Ocp", Parameters.Anexos_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CasaDecQtde_Ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CasaDecQtde_Ocp", Parameters.CasaDecQtde_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CasaDecPreco_Ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CasaDecPreco_Ocp", Parameters.CasaDecPreco_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAc_Ocp() As WhereParameter
                Get
                    ' The NumAc_Ocp condition is registered under whatever QuerySource the entity
                    ' reports at the moment of the read, not at the moment the clause was built.
                    Dim where As WhereParameter = New WhereParameter("NumAc_Ocp", Parameters.NumAc_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property StatusEnvio_Ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("StatusEnvio_Ocp", Parameters.StatusEnvio_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataEnvioEmail_Ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataEnvioEmail_Ocp", Parameters.DataEnvioEmail_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EMailFornecedor_Ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EMailFornecedor_Ocp", Parameters.EMailFornecedor_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QuemConfReceb_Ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QuemConfReceb_Ocp", Parameters.QuemConfReceb_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataConfReceb_Ocp() As WhereParameter
                Get
                    ' Same pattern for DataConfReceb_Ocp: one new Equal condition added per read.
                    Dim where As WhereParameter = New WhereParameter("DataConfReceb_Ocp", Parameters.DataConfReceb_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeDiasEntreg_Ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QtdeDiasEntreg_Ocp", Parameters.QtdeDiasEntreg_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property StatusConfForn_Ocp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("StatusConfForn_Ocp", Parameters.StatusConfForn_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsConfForn_Ocp() As WhereParameter
                Get
                    ' ObsConfForn_Ocp is the last of the 35 tear-off columns. Adding a column
                    ' means adding a getter here, a cached property in WhereClause, a cache field,
                    ' and a line in WhereClauseReset.
                    Dim where As WhereParameter = New WhereParameter("ObsConfForn_Ocp", Parameters.ObsConfForn_Ocp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The back reference to the owning clause. It is assigned only in the constructor, and
            ''' every getter reaches the entity's Query and QuerySource through it.
            ''' </summary>
            Private _clause as WhereClause
        End Class
        #End Region	

        ''' <summary>
        ''' Returns one cached Empresa_Ocp condition per clause. The first read finds _Empresa_Ocp_W
        ''' empty, takes TearOff.Empresa_Ocp, which registers one condition, and stores it; later
        ''' reads return the stored object without touching the query. For example, three reads here
        ''' leave one Empresa_Ocp condition, while three reads of TearOff.Empresa_Ocp leave three.
        ''' </summary>
        Public ReadOnly Property Empresa_Ocp() As WhereParameter 
            Get
                ' Nothing means either that no read has happened yet or that WhereClauseReset has
                ' run; both cases lead to a fresh registration.
                If _Empresa_Ocp_W Is Nothing Then
                    ' Going through the TearOff property also creates the shared tear-off on the
                    ' very first column read of this clause.
                    _Empresa_Ocp_W = TearOff.Empresa_Ocp
                End If
                ' Later reads return this same object until a reset, so any change a caller makes
                ' to it applies to the one registered condition.
                Return _Empresa_Ocp_W
            End Get
        End Property

        Public ReadOnly Property Obra_Ocp() As WhereParameter 
            Get
                If _Obra_Ocp_W Is Nothing Then
                    _Obra_Ocp_W = TearOff.Obra_Ocp
                End If
                Return _Obra_Ocp_W
            End Get
        End Property

        ''' <summary>
        ''' Cached like Empresa_Ocp: the NumeroOC_Ocp condition enters the query at most once
        ''' between resets.
        ''' </summary>
        Public ReadOnly Property NumeroOC_Ocp() As WhereParameter 
            Get
                If _NumeroOC_Ocp_W Is Nothing Then
                    _NumeroOC_Ocp_W = TearOff.NumeroOC_Ocp
                End If
                Return _NumeroOC_Ocp_W
            End Get
        End Property

        Public ReadOnly Property CodForn_Ocp() As WhereParameter 
            Get
                If _CodForn_Ocp_W Is Nothing Then
                    _CodForn_Ocp_W = TearOff.CodForn_Ocp
                End If
                Return _CodForn_Ocp_W
            End Get
        End Property

        ''' <summary>
        ''' The cache field is the only guard against duplicates. If it were cleared anywhere other
        ''' than WhereClauseReset, the next read would add a second DataGer_Ocp condition while the
        ''' first one remained.
        ''' </summary>
        Public ReadOnly Property DataGer_Ocp() As WhereParameter 
            Get
                If _DataGer_Ocp_W Is Nothing Then
                    _DataGer_Ocp_W = TearOff.DataGer_Ocp
                End If
                Return _DataGer_Ocp_W
            End Get
        End Property

        Public ReadOnly Property Usuario_Ocp() As WhereParameter 
            Get
                If _Usuario_Ocp_W Is Nothing Then
                    _Usuario_Ocp_W = TearOff.Usuario_Ocp
                End If
                Return _Usuario_Ocp_W
            End Get
        End Property

        Public ReadOnly Property ObsPag_Ocp() As WhereParameter 
            Get
                If _ObsPag_Ocp_W Is Nothing Then
                    _ObsPag_Ocp_W = TearOff.ObsPag_Ocp
                End If
                Return _ObsPag_Ocp_W
            End Get
        End Property

        Public ReadOnly Property EndPag_Ocp() As WhereParameter 
            Get
                If _EndPag_Ocp_W Is Nothing Then
                    _EndPag_Ocp_W = TearOff.EndPag_Ocp
                End If
                Return _EndPag_Ocp_W
            End Get
        End Property

        Public ReadOnly Property ObsEntreg_Ocp() As WhereParameter 
            Get
                If _ObsEntreg_Ocp_W Is Nothing Then
                    _ObsEntreg_Ocp_W = TearOff.ObsEntreg_Ocp
                End If
                Return _ObsEntreg_Ocp_W
            End Get
        End Property

        Public ReadOnly Property EndEntr_Ocp() As WhereParameter 
            Get
                If _EndEntr_Ocp_W Is Nothing Then
                    _EndEntr_Ocp_W = TearOff.EndEntr_Ocp
                End If
                Return _EndEntr_Ocp_W
            End Get
        End Property

        Public ReadOnly Property Contato_Ocp() As WhereParameter 
            Get
                If _Contato_Ocp_W Is Nothing Then
                    _Contato_Ocp_W = TearOff.Contato_Ocp
                End If
                Return _Contato_Ocp_W
            End Get
        End Property

        ''' <summary>
        ''' Tipo_Ocp follows the same lazy read-once scheme; an unread property adds nothing to the
        ''' query.
        ''' </summary>
        Public ReadOnly Property Tipo_Ocp() As WhereParameter 
            Get
                If _Tipo_Ocp_W Is Nothing Then
                    _Tipo_Ocp_W = TearOff.Tipo_Ocp
                End If
                Return _Tipo_Ocp_W
            End Get
        End Property

        Public ReadOnly Property EmpPaga_Ocp() As WhereParameter 
            Get
                If _EmpPaga_Ocp_W Is Nothing Then
                    _EmpPaga_Ocp_W = TearOff.EmpPaga_Ocp
                End If
                Return _EmpPaga_Ocp_W
            End Get
        End Property

        Public ReadOnly Property EmpFatura_Ocp() As WhereParameter 
            Get
                If _EmpFatura_Ocp_W Is Nothing Then
                    _EmpFatura_Ocp_W = TearOff.EmpFatura_Ocp
                End If
                Return _EmpFatura_Ocp_W
            End Get
        End Property

        Public ReadOnly Property Desc_Ocp() As WhereParameter 
            Get
                If _Desc_Ocp_W Is Nothing Then
                    _Desc_Ocp_W = TearOff.Desc_Ocp
                End If
                Return _Desc_Ocp_W
            End Get
        End Property

        Public ReadOnly Property TipoPgto_Ocp() As WhereParameter 
            Get
                If _TipoPgto_Ocp_W Is Nothing Then
                    _TipoPgto_Ocp_W = TearOff.TipoPgto_Ocp
                End If
                Return _TipoPgto_Ocp_W
            End Get
        End Property

        ''' <summary>
        ''' TemFrete_Ocp is cached per clause; another WhereClause over the same entity keeps its
        ''' own field and would register its own condition.
        ''' </summary>
        Public ReadOnly Property TemFrete_Ocp() As WhereParameter 
            Get
                If _TemFrete_Ocp_W Is Nothing Then
                    _TemFrete_Ocp_W = TearOff.TemFrete_Ocp
                End If
                Return _TemFrete_Ocp_W
            End Get
        End Property

        Public ReadOnly Property TipoEndPag_Ocp() As WhereParameter 
            Get
                If _TipoEndPag_Ocp_W Is Nothing Then
                    _TipoEndPag_Ocp_W = TearOff.TipoEndPag_Ocp
                End If
                Return _TipoEndPag_Ocp_W
            End Get
        End Property

        Public ReadOnly Property TipoEndEntr_Ocp() As WhereParameter 
            Get
                If _TipoEndEntr_Ocp_W Is Nothing Then
                    _TipoEndEntr_Ocp_W = TearOff.TipoEndEntr_Ocp
                End If
                Return _TipoEndEntr_Ocp_W
            End Get
        End Property

        Public ReadOnly Property NumCot_Ocp() As WhereParameter 
            Get
                If _NumCot_Ocp_W Is Nothing Then
                    _NumCot_Ocp_W = TearOff.NumCot_Ocp
                End If
                Return _NumCot_Ocp_W
            End Get
        End Property

        Public ReadOnly Property Origem_Ocp() As WhereParameter 
            Get
                If _Origem_Ocp_W Is Nothing Then
                    _Origem_Ocp_W = TearOff.Origem_Ocp
                End If
                Return _Origem_Ocp_W
            End Get
        End Property

        ''' <summary>
        ''' Obs_Ocp delegates to the tear-off getter, so any change to how that getter builds the
        ''' condition applies here as well.
        ''' </summary>
        Public ReadOnly Property Obs_Ocp() As WhereParameter 
            Get
                If _Obs_Ocp_W Is Nothing Then
                    _Obs_Ocp_W = TearOff.Obs_Ocp
                End If
                Return _Obs_Ocp_W
            End Get
        End Property

        Public ReadOnly Property TransfCusto_Ocp() As WhereParameter 
            Get
                If _TransfCusto_Ocp_W Is Nothing Then
                    _TransfCusto_Ocp_W = TearOff.TransfCusto_Ocp
                End If
                Return _TransfCusto_Ocp_W
            End Get
        End Property

        Public ReadOnly Property Anexos_Ocp() As WhereParameter 
            Get
                If _Anexos_Ocp_W Is Nothing Then
                    _Anexos_Ocp_W = TearOff.Anexos_Ocp
                End If
                Return _Anexos_Ocp_W
            End Get
        End Property

        Public ReadOnly Property CasaDecQtde_Ocp() As WhereParameter 
            Get
                If _CasaDecQtde_Ocp_W Is Nothing Then
                    _CasaDecQtde_Ocp_W = TearOff.CasaDecQtde_Ocp
                End If
                Return _CasaDecQtde_Ocp_W
            End Get
        End Property

        Public ReadOnly Property CasaDecPreco_Ocp() As WhereParameter 
            Get
                If _CasaDecPreco_Ocp_W Is Nothing Then
                    _CasaDecPreco_Ocp_W = TearOff.CasaDecPreco_Ocp
                End If
                Return _CasaDecPreco_Ocp_W
            End Get
        End Property

        Public ReadOnly Property NumAc_Ocp() As WhereParameter 
            Get
                If _NumAc_Ocp_W Is Nothing Then
                    _NumAc_Ocp_W = TearOff.NumAc_Ocp
                End If
                Return _NumAc_Ocp_W
            End Get
        End Property

        ''' <summary>
        ''' StatusEnvio_Ocp is registered on its first read and returned from the cache until
        ''' WhereClauseReset empties the field.
        ''' </summary>
        Public ReadOnly Property StatusEnvio_Ocp() As WhereParameter 
            Get
                If _StatusEnvio_Ocp_W Is Nothing Then
                    _StatusEnvio_Ocp_W = TearOff.StatusEnvio_Ocp
                End If
                Return _StatusEnvio_Ocp_W
            End Get
        End Property

        Public ReadOnly Property DataEnvioEmail_Ocp() As WhereParameter 
            Get
                If _DataEnvioEmail_Ocp_W Is Nothing Then
                    _DataEnvioEmail_Ocp_W = TearOff.DataEnvioEmail_Ocp
                End If
                Return _DataEnvioEmail_Ocp_W
            End Get
        End Property

        Public ReadOnly Property EMailFornecedor_Ocp() As WhereParameter 
            Get
                If _EMailFornecedor_Ocp_W Is Nothing Then
                    _EMailFornecedor_Ocp_W = TearOff.EMailFornecedor_Ocp
                End If
                Return _EMailFornecedor_Ocp_W
            End Get
        End Property

        Public ReadOnly Property QuemConfReceb_Ocp() As WhereParameter 
            Get
                If _QuemConfReceb_Ocp_W Is Nothing Then
                    _QuemConfReceb_Ocp_W = TearOff.QuemConfReceb_Ocp
                End If
                Return _QuemConfReceb_Ocp_W
            End Get
        End Property

        Public ReadOnly Property DataConfReceb_Ocp() As WhereParameter 
            Get
                If _DataConfReceb_Ocp_W Is Nothing Then
                    _DataConfReceb_Ocp_W = TearOff.DataConfReceb_Ocp
                End If
                Return _DataConfReceb_Ocp_W
            End Get
        End Property

        ''' <summary>
        ''' QtdeDiasEntreg_Ocp uses the same pattern; the query holds a condition for it only if the
        ''' property has been read since the last reset.
        ''' </summary>
        Public ReadOnly Property QtdeDiasEntreg_Ocp() As WhereParameter 
            Get
                If _QtdeDiasEntreg_Ocp_W Is Nothing Then
                    _QtdeDiasEntreg_Ocp_W = TearOff.QtdeDiasEntreg_Ocp
                End If
                Return _QtdeDiasEntreg_Ocp_W
            End Get
        End Property

        Public ReadOnly Property StatusConfForn_Ocp() As WhereParameter 
            Get
                If _StatusConfForn_Ocp_W Is Nothing Then
                    _StatusConfForn_Ocp_W = TearOff.StatusConfForn_Ocp
                End If
                Return _StatusConfForn_Ocp_W
            End Get
        End Property

        ''' <summary>
        ''' ObsConfForn_Ocp closes the set of 35 cached properties, each paired with a cache field
        ''' that WhereClauseReset clears.
        ''' </summary>
        Public ReadOnly Property ObsConfForn_Ocp() As WhereParameter 
            Get
                If _ObsConfForn_Ocp_W Is Nothing Then
                    _ObsConfForn_Ocp_W = TearOff.ObsConfForn_Ocp
                End If
                Return _ObsConfForn_Ocp_W
            End Get
        End Property

        ''' <summary>
        ''' Clears all 35 cache fields and then flushes the query's where parameters. Both halves
        ''' are needed. Clearing only the fields would let the next read add a second condition
        ''' beside the old one. Flushing only the query would leave the properties handing back
        ''' their cached parameters without adding them again, since a getter registers only when
        ''' its field is Nothing.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' The fields are cleared in the same order the properties are declared, which makes a
            ' missing line easy to spot when a column is added.
            _Empresa_Ocp_W = Nothing
            _Obra_Ocp_W = Nothing
            _NumeroOC_Ocp_W = Nothing
            _CodForn_Ocp_W = Nothing
            _DataGer_Ocp_W = Nothing
            _Usuario_Ocp_W = Nothing
            _ObsPag_Ocp_W = Nothing
            _EndPag_Ocp_W = Nothing
            _ObsEntreg_Ocp_W = Nothing
            _EndEntr_Ocp_W = Nothing
            _Contato_Ocp_W = Nothing
            _Tipo_Ocp_W = Nothing
            _EmpPaga_Ocp_W = Nothing
            _EmpFatura_Ocp_W = Nothing
            _Desc_Ocp_W = Nothing
            _TipoPgto_Ocp_W = Nothing
            _TemFrete_Ocp_W = Nothing
            _TipoEndPag_Ocp_W = Nothing
            _TipoEndEntr_Ocp_W = Nothing
            _NumCot_Ocp_W = Nothing
            _Origem_Ocp_W = Nothing
            _Obs_Ocp_W = Nothing
            _TransfCusto_Ocp_W = Nothing
            _Anexos_Ocp_W = Nothing
            _CasaDecQtde_Ocp_W = Nothing
            _CasaDecPreco_Ocp_W = Nothing
            _NumAc_Ocp_W = Nothing
            _StatusEnvio_Ocp_W = Nothing
            _DataEnvioEmail_Ocp_W = Nothing
            _EMailFornecedor_Ocp_W = Nothing
            _QuemConfReceb_Ocp_W = Nothing
            _DataConfReceb_Ocp_W = Nothing
            _QtdeDiasEntreg_Ocp_W = Nothing
            _StatusConfForn_Ocp_W = Nothing
            ' After this line every cached property is empty, so its next read goes through the
            ' tear-off and registers anew.
            _ObsConfForn_Ocp_W = Nothing
            ' TearOff reads have no cache field, so this call is the only step in the reset that
            ' can affect the conditions they added. It acts on the entity's whole query rather
            ' than on individual columns.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
    End Class

End Class
