' Builds the query-filter and column-naming parts of the _EventoConfirmado entity. A nested
' WhereClause hands out one WhereParameter per column, ColumnNames holds each column name as a
' string constant, and a private MyFields class holds one Field per column. Each column property
' in WhereClause gets its parameter from a single TearOffWhereParameter, which WhereClause creates
' on first need and passes itself to, then keeps the result in its own backing field. No call has
' to come first: the first property read sets up the TearOff, and later reads return what is
' already stored.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB


Partial Public MustInherit Class _EventoConfirmado
	Inherits SqlClientEntity

    Partial Public Class EventoConfirmadoColumnNames

    End Class

#Region "Where Clause"
    <ComVisible(False)> Partial Public Class WhereClause

        ''' <summary>
        ''' The WhereClause stays tied to one BusinessEntity for its whole life. The constructor
        ''' only stores it, so the TearOff and all column parameters remain Nothing until a property
        ''' is first read.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause and handed Me, so the TearOffWhereParameter refers back to
        ''' this same WhereClause. The column properties read through this property rather than
        ''' _tearOff, which is what makes the lazy creation work whichever column is asked for
        ''' first.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' The Nothing check limits creation to the first read. For example, reading
                ' CodEmp_evtc and then NumSeq_evtc builds one TearOffWhereParameter on the first
                ' call and reuses it on the second.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

		''' <summary>
		''' Parameter para coluna CodEmp_evtc.
		''' </summary>
        Public ReadOnly Property CodEmp_evtc() As WhereParameter
            Get
                ' Trace of a first read: _CodEmp_evtc_W is Nothing, so TearOff is read (creating
                ' the TearOffWhereParameter if needed), its CodEmp_evtc value is stored here, and
                ' that stored value is returned. A second read skips both steps, so callers
                ' reading the property twice get one and the same WhereParameter instance.
                If _CodEmp_evtc_W Is Nothing Then
                    _CodEmp_evtc_W = TearOff.CodEmp_evtc
                End If
                Return _CodEmp_evtc_W
            End Get
        End Property

		''' <summary>
		''' Parameter para coluna NumSeq_evtc.
		''' </summary>
        Public ReadOnly Property NumSeq_evtc() As WhereParameter
            Get
                ' Each column property pairs with one backing field that has the same name plus
                ' the suffix _W, and it reads the TearOff member of the same name. A new column
                ' follows the same pattern: a field, a property and a ColumnNames constant.
                If _NumSeq_evtc_W Is Nothing Then
                    _NumSeq_evtc_W = TearOff.NumSeq_evtc
                End If
                Return _NumSeq_evtc_W
            End Get
        End Property

		''' <summary>
		''' Parameter para coluna NumLote_evtc.
		''' </summary>
        Public ReadOnly Property NumLote_evtc() As WhereParameter
            Get
                If _NumLote_evtc_W Is Nothing Then
                    _NumLote_evtc_W = TearOff.NumLote_evtc
                End If
                Return _NumLote_evtc_W
            End Get
        End Property

		''' <summary>
		''' Parameter para coluna ChaveAcesso_evtc.
		''' </summary>
        Public ReadOnly Property ChaveAcesso_evtc() As WhereParameter
            Get
                If _ChaveAcesso_evtc_W Is Nothing Then
                    _ChaveAcesso_evtc_W = TearOff.ChaveAcesso_evtc
                End If
                Return _ChaveAcesso_evtc_W
            End Get
        End Property

		''' <summary>
		''' Parameter para coluna CodTipo_evtc.
		''' </summary>
        Public ReadOnly Property CodTipo_evtc() As WhereParameter
            Get
                If _CodTipo_evtc_W Is Nothing Then
                    _CodTipo_evtc_W = TearOff.CodTipo_evtc
                End If
                Return _CodTipo_evtc_W
            End Get
        End Property

		''' <summary>
		''' Parameter para coluna Situacao_evtc.
		''' </summary>
        Public ReadOnly Property Situacao_evtc() As WhereParameter
            Get
                If _Situacao_evtc_W Is Nothing Then
                    _Situacao_evtc_W = TearOff.Situacao_evtc
                End If
                Return _Situacao_evtc_W
            End Get
        End Property

		''' <summary>
		''' Parameter para coluna GrupoEvento_evtc.
		''' </summary>
        Public ReadOnly Property GrupoEvento_evtc() As WhereParameter
            Get
                If _GrupoEvento_evtc_W Is Nothing Then
                    _GrupoEvento_evtc_W = TearOff.GrupoEvento_evtc
                End If
                Return _GrupoEvento_evtc_W
            End Get
        End Property

		''' <summary>
		''' Parameter para coluna TipoEnvio_evtc.
		''' </summary>
        Public ReadOnly Property TipoEnvio_evtc() As WhereParameter
            Get
                If _TipoEnvio_evtc_W Is Nothing Then
                    _TipoEnvio_evtc_W = TearOff.TipoEnvio_evtc
                End If
                Return _TipoEnvio_evtc_W
            End Get
        End Property

		''' <summary>
		''' Parameter para coluna ReciboEntrega_evtc.
		''' </summary>
        Public ReadOnly Property ReciboEntrega_evtc() As WhereParameter
            Get
                If _ReciboEntrega_evtc_W Is Nothing Then
                    _ReciboEntrega_evtc_W = TearOff.ReciboEntrega_evtc
                End If
                Return _ReciboEntrega_evtc_W
            End Get
        End Property

		''' <summary>
		''' Parameter para coluna TipoAmbiente_evtc.
		''' </summary>
        Public ReadOnly Property TipoAmbiente_evtc() As WhereParameter
            Get
                If _TipoAmbiente_evtc_W Is Nothing Then
                    _TipoAmbiente_evtc_W = TearOff.TipoAmbiente_evtc
                End If
                Return _TipoAmbiente_evtc_W
            End Get
        End Property

		''' <summary>
		''' Parameter para coluna ProcEmissao_evtc.
		''' </summary>
        Public ReadOnly Property ProcEmissao_evtc() As WhereParameter
            Get
                If _ProcEmissao_evtc_W Is Nothing Then
                    _ProcEmissao_evtc_W = TearOff.ProcEmissao_evtc
                End If
                Return _ProcEmissao_evtc_W
            End Get
        End Property

		''' <summary>
		''' Parameter para coluna VerProcEmissao_evtc.
		''' </summary>
        Public ReadOnly Property VerProcEmissao_evtc() As WhereParameter
            Get
                If _VerProcEmissao_evtc_W Is Nothing Then
                    _VerProcEmissao_evtc_W = TearOff.VerProcEmissao_evtc
                End If
                Return _VerProcEmissao_evtc_W
            End Get
        End Property

		''' <summary>
		''' Parameter para coluna CodResProc_evtc.
		''' </summary>
        Public ReadOnly Property CodResProc_evtc() As WhereParameter
            Get
                If _CodResProc_evtc_W Is Nothing Then
                    _CodResProc_evtc_W = TearOff.CodResProc_evtc
                End If
                Return _CodResProc_evtc_W
            End Get
        End Property

		''' <summary>
		''' Parameter para coluna DtCadastro_evtc.
		''' </summary>
        Public ReadOnly Property DtCadastro_evtc() As WhereParameter
            Get
                If _DtCadastro_evtc_W Is Nothing Then
                    _DtCadastro_evtc_W = TearOff.DtCadastro_evtc
                End If
                Return _DtCadastro_evtc_W
            End Get
        End Property

		''' <summary>
		''' Parameter para coluna DtEntrega_evtc.
		''' </summary>
        Public ReadOnly Property DtEntrega_evtc() As WhereParameter
            Get
                If _DtEntrega_evtc_W Is Nothing Then
                    _DtEntrega_evtc_W = TearOff.DtEntrega_evtc
                End If
                Return _DtEntrega_evtc_W
            End Get
        End Property

		''' <summary>
		''' Parameter para coluna DtRetorno_evtc.
		''' </summary>
        Public ReadOnly Property DtRetorno_evtc() As WhereParameter
            Get
                If _DtRetorno_evtc_W Is Nothing Then
                    _DtRetorno_evtc_W = TearOff.DtRetorno_evtc
                End If
                Return _DtRetorno_evtc_W
            End Get
        End Property

		''' <summary>
		''' Parameter para coluna Retificacao_evtc.
		''' </summary>
        Public ReadOnly Property Retificacao_evtc() As WhereParameter
            Get
                ' As with the other columns, a WhereClause that never reads this property never
                ' asks the TearOff for it, so this backing field stays Nothing.
                If _Retificacao_evtc_W Is Nothing Then
                    _Retificacao_evtc_W = TearOff.Retificacao_evtc
                End If
                Return _Retificacao_evtc_W
            End Get
        End Property

        ''' <summary>
        ''' Backing caches for the column parameters, all starting as Nothing. A field with a
        ''' matching property getter becomes non-Nothing the first time that getter runs. No code in
        ''' this class sets it back, so a WhereClause keeps the same parameter objects for its
        ''' lifetime.
        ''' </summary>
        Private _CodEmp_evtc_W As WhereParameter = Nothing
        Private _NumSeq_evtc_W As WhereParameter = Nothing
        Private _NumLote_evtc_W As WhereParameter = Nothing
        Private _ChaveAcesso_evtc_W As WhereParameter = Nothing
        Private _CodTipo_evtc_W As WhereParameter = Nothing
        Private _Situacao_evtc_W As WhereParameter = Nothing
        Private _GrupoEvento_evtc_W As WhereParameter = Nothing
        Private _TipoEnvio_evtc_W As WhereParameter = Nothing
        Private _ReciboEntrega_evtc_W As WhereParameter = Nothing
        Private _TipoAmbiente_evtc_W As WhereParameter = Nothing
        Private _ProcEmissao_evtc_W As WhereParameter = Nothing
        Private _VerProcEmissao_evtc_W As WhereParameter = Nothing
        Private _CodResProc_evtc_W As WhereParameter = Nothing
        Private _DtCadastro_evtc_W As WhereParameter = Nothing
        Private _DtEntrega_evtc_W As WhereParameter = Nothing
        Private _DtRetorno_evtc_W As WhereParameter = Nothing
        Private _Retificacao_evtc_W As WhereParameter = Nothing
        Private _AcaoEvento_evtc_W As WhereParameter = Nothing
        Private _IdRegistro_evtc_W As WhereParameter = Nothing
        Private _XMLEvento_evtc_W As WhereParameter = Nothing
        Private _UsrAlt_evtc_W As WhereParameter = Nothing
        Private _CodObr_evtc_W As WhereParameter = Nothing
        Private _NumSeqEvtcRetif_evtc_W As WhereParameter = Nothing
        Private _CodEmpEvtcRetif_evtc_W As WhereParameter = Nothing
        Private _NumCapRH_evtc_W As WhereParameter = Nothing
        Private _DataFolha_evtc_W As WhereParameter = Nothing
        Private _VersaoLayout_evtc_W As WhereParameter = Nothing
        Private _CodResposta_evtc_W As WhereParameter = Nothing
        Private _DataInicio_evtc_W As WhereParameter = Nothing
        Private _DataTermino_evtc_W As WhereParameter = Nothing
        Private _AtInat_evtc_W As WhereParameter = Nothing
        Private _ReciboManual_evtc_W As WhereParameter = Nothing

        ''' <summary>
        ''' Holds the entity given to the constructor; it is set once there and not reassigned
        ''' anywhere in this class.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Shared by every column property through TearOff. It starts as Nothing and is assigned
        ''' only inside the TearOff getter.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class

#End Region	

    ''' <summary>
    ''' Column names as compile-time string constants, each equal to its own member name. Code can
    ''' refer to a column as ColumnNames.X instead of typing the literal, and a misspelled member
    ''' name is then caught by the compiler.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames

        ''' <summary>
        ''' The _evtc suffix is part of each stored name: CodEmp_evtc holds "CodEmp_evtc", not
        ''' "CodEmp". Renaming a constant changes only the member name, while changing its string
        ''' changes the name every caller passes.
        ''' </summary>
        Public Const CodEmp_evtc As String = "CodEmp_evtc"
        Public Const NumSeq_evtc As String = "NumSeq_evtc"
        Public Const NumLote_evtc As String = "NumLote_evtc"
        Public Const ChaveAcesso_evtc As String = "ChaveAcesso_evtc"
        Public Const CodTipo_evtc As String = "CodTipo_evtc"
        Public Const Situacao_evtc As String = "Situacao_evtc"
        Public Const GrupoEvento_evtc As String = "GrupoEvento_evtc"
        Public Const TipoEnvio_evtc As String = "TipoEnvio_evtc"
        Public Const ReciboEntrega_evtc As String = "ReciboEntrega_evtc"
        Public Const TipoAmbiente_evtc As String = "TipoAmbiente_evtc"
        Public Const ProcEmissao_evtc As String = "ProcEmissao_evtc"
        Public Const VerProcEmissao_evtc As String = "VerProcEmissao_evtc"
        Public Const CodResProc_evtc As String = "CodResProc_evtc"
        Public Const DtCadastro_evtc As String = "DtCadastro_evtc"
        Public Const DtEntrega_evtc As String = "DtEntrega_evtc"
        Public Const DtRetorno_evtc As String = "DtRetorno_evtc"
        Public Const Retificacao_evtc As String = "Retificacao_evtc"
        Public Const AcaoEvento_evtc As String = "AcaoEvento_evtc"
        Public Const IdRegistro_evtc As String = "IdRegistro_evtc"
        Public Const XMLEvento_evtc As String = "XMLEvento_evtc"
        Public Const UsrAlt_evtc As String = "UsrAlt_evtc"
        Public Const CodObr_evtc As String = "CodObr_evtc"
        Public Const NumSeqEvtcRetif_evtc As String = "NumSeqEvtcRetif_evtc"
        Public Const CodEmpEvtcRetif_evtc As String = "CodEmpEvtcRetif_evtc"
        Public Const NumCapRH_evtc As String = "NumCapRH_evtc"
        Public Const DataFolha_evtc As String = "DataFolha_evtc"
        Public Const VersaoLayout_evtc As String = "VersaoLayout_evtc"
        Public Const CodResposta_evtc As String = "CodResposta_evtc"
        Public Const DataInicio_evtc As String = "DataInicio_evtc"
        Public Const DataTermino_evtc As String = "DataTermino_evtc"
        Public Const AtInat_evtc As String = "AtInat_evtc"
        Public Const ReciboManual_evtc As String = "ReciboManual_evtc"

    End Class

    ''' <summary>
    ''' Private holder with one Field per column, under the same names used in ColumnNames and
    ''' WhereClause. Because it is private, it can only be reached from inside _EventoConfirmado,
    ''' and its auto-properties start as Nothing until something sets them.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' Auto-implemented properties with no logic, so any Field stored in one is returned
        ''' unchanged. The list follows the same column order as ColumnNames.
        ''' </summary>
        Public Property CodEmp_evtc As Field
        Public Property NumSeq_evtc As Field
        Public Property NumLote_evtc As Field
        Public Property ChaveAcesso_evtc As Field
        Public Property CodTipo_evtc As Field
        Public Property Situacao_evtc As Field
        Public Property GrupoEvento_evtc As Field
        Public Property TipoEnvio_evtc As Field
        Public Property ReciboEntrega_evtc As Field
        Public Property TipoAmbiente_evtc As Field
        Public Property ProcEmissao_evtc As Field
        Public Property VerProcEmissao_evtc As Field
        Public Property CodResProc_evtc As Field
        Public Property DtCadastro_evtc As Field
        Public Property DtEntrega_evtc As Field
        Public Property DtRetorno_evtc As Field
        Public Property Retificacao_evtc As Field
        Public Property AcaoEvento_evtc As Field
        Public Property IdRegistro_evtc As Field
        Public Property XMLEvento_evtc As Field
        Public Property UsrAlt_evtc As Field
        Public Property CodObr_evtc As Field
        Public Property NumSeqEvtcRetif_evtc As Field
        Public Property CodEmpEvtcRetif_evtc As Field
        Public Property NumCapRH_evtc As Field
        Public Property DataFolha_evtc As Field
        Public Property VersaoLayout_evtc As Field
        Public Property CodResposta_evtc As Field
        Public Property DataInicio_evtc As Field
        Public Property DataTermino_evtc As Field
        Public Property AtInat_evtc As Field
        Public Property ReciboManual_evtc As Field

    End Class

End Class
