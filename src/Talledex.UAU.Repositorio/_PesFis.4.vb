' Describes the person table behind the _PesFis entity, which inherits SqlClientEntity, in three
' ways: string constants naming its columns, a private holder of one UAUADODB.Field per column,
' and a WhereClause that hands out WhereParameter objects per column for building filters. A
' WhereClause is built around a BusinessEntity and keeps it for its lifetime. A column property on
' it, on first read, asks the shared TearOffWhereParameter for that column's parameter and caches
' the result in a matching private field. The tear-off itself is created lazily on first use, so
' the only required order is constructing the clause before reading its properties.
Imports System
Imports System.Data
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.SQL

Imports UAUADODB

Partial Public MustInherit Class _PesFis
    Inherits SqlClientEntity

    Partial Public Class PesFisColumnNames
    End Class

    ''' <summary>
    ''' ComVisible(False) keeps this nested type out of the COM type library even if the assembly is
    ''' COM-visible. Each constant's value is exactly its own identifier, so ColumnNames.X can stand
    ''' wherever the literal column name string is expected and a misspelt column fails at compile
    ''' time instead of at query time.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        ''' <summary>
        ''' Cod_pf is the first column both here and in MyFields and WhereClause; the three lists
        ''' use the same identifiers, so a new column must be added consistently to each.
        ''' </summary>
        Public Const Cod_pf As String = "Cod_pf"
        Public Const Lotacao_pf As String = "Lotacao_pf"
        Public Const Cargo_pf As String = "Cargo_pf"
        Public Const Dtadm_pf As String = "Dtadm_pf"
        Public Const Corresp_pf As String = "Corresp_pf"
        Public Const Estciv_pf As String = "Estciv_pf"
        Public Const Doc_pf As String = "Doc_pf"
        Public Const Tdoc_pf As String = "Tdoc_pf"
        Public Const Dtdoc_pf As String = "Dtdoc_pf"
        Public Const Sexo_pf As String = "Sexo_pf"
        Public Const Nacion_pf As String = "Nacion_pf"
        Public Const Numdep_pf As String = "Numdep_pf"
        Public Const Pai_pf As String = "Pai_pf"
        Public Const Dtpai_pf As String = "Dtpai_pf"
        Public Const Mae_pf As String = "Mae_pf"
        Public Const Dtmae_pf As String = "Dtmae_pf"
        Public Const Naturalid_pf As String = "Naturalid_pf"
        Public Const CodNacao_pf As String = "CodNacao_pf"
        Public Const CodGrau_pf As String = "CodGrau_pf"
        Public Const CodRaca_pf As String = "CodRaca_pf"
        Public Const CodSMil_pf As String = "CodSMil_pf"
        Public Const UfNasc_pf As String = "UfNasc_pf"
        Public Const CidadeNat_pf As String = "CidadeNat_pf"
        Public Const FatorRH_pf As String = "FatorRH_pf"
        Public Const RegCasamento_pf As String = "RegCasamento_pf"
        Public Const Cdi_pf As String = "Cdi_pf"
        Public Const NumPro_pf As String = "NumPro_pf"
        Public Const UniaoEstavel_pf As String = "UniaoEstavel_pf"
        Public Const DetalhaNacao_pf As String = "DetalhaNacao_pf"
        Public Const CodNacaoOrigem_pf As String = "CodNacaoOrigem_pf"
        Public Const CodMunicNasc_pf As String = "CodMunicNasc_pf"
        Public Const IndicativoFiscal_pf As String = "IndicativoFiscal_pf"
        Public Const FormaTributacao_pf As String = "FormaTributacao_pf"
    End Class

    ''' <summary>
    ''' Holds one UAUADODB.Field reference per column, named after the ColumnNames constants. Being
    ''' Private and nested, it is reachable only from code inside _PesFis. Every property is an
    ''' auto-property that stays Nothing until something assigns it, so readers must expect Nothing
    ''' before fields are bound.
    ''' </summary>
    Private Class MyFields
        Public Property Cod_pf() As UAUADODB.Field
        Public Property Lotacao_pf() As UAUADODB.Field
        Public Property Cargo_pf() As UAUADODB.Field
        Public Property Dtadm_pf() As UAUADODB.Field
        Public Property Corresp_pf() As UAUADODB.Field
        Public Property Estciv_pf() As UAUADODB.Field
        Public Property Doc_pf() As UAUADODB.Field
        Public Property Tdoc_pf() As UAUADODB.Field
        Public Property Dtdoc_pf() As UAUADODB.Field
        Public Property Sexo_pf() As UAUADODB.Field
        Public Property Nacion_pf() As UAUADODB.Field
        Public Property Numdep_pf() As UAUADODB.Field
        Public Property Pai_pf() As UAUADODB.Field
        Public Property Dtpai_pf() As UAUADODB.Field
        Public Property Mae_pf() As UAUADODB.Field
        Public Property Dtmae_pf() As UAUADODB.Field
        Public Property Naturalid_pf() As UAUADODB.Field
        Public Property CodNacao_pf() As UAUADODB.Field
        Public Property CodGrau_pf() As UAUADODB.Field
        Public Property CodRaca_pf() As UAUADODB.Field
        Public Property CodSMil_pf() As UAUADODB.Field
        Public Property UfNasc_pf() As UAUADODB.Field
        Public Property CidadeNat_pf() As UAUADODB.Field
        Public Property FatorRH_pf() As UAUADODB.Field
        Public Property RegCasamento_pf() As UAUADODB.Field
        Public Property Cdi_pf() As UAUADODB.Field
        Public Property NumPro_pf() As UAUADODB.Field
        Public Property UniaoEstavel_pf() As UAUADODB.Field
        Public Property DetalhaNacao_pf() As UAUADODB.Field
        Public Property CodNacaoOrigem_pf() As UAUADODB.Field
        Public Property CodMunicNasc_pf() As UAUADODB.Field
        Public Property IndicativoFiscal_pf() As UAUADODB.Field
        Public Property FormaTributacao_pf() As UAUADODB.Field
    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class WhereClause

        ''' <summary>
        ''' Stores the entity the filter belongs to but creates nothing else; the
        ''' TearOffWhereParameter and every per-column WhereParameter are built on demand. The
        ''' argument is not checked, so a Nothing entity is accepted here.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Builds the TearOffWhereParameter once, passing this WhereClause so the tear-off can
        ''' refer back to it, and returns that same instance on every later read. Each column
        ''' property below goes through this getter, so the first column accessed is what triggers
        ''' the tear-off's creation.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' _tearOff being Nothing is the only signal that the tear-off has not been built
                ' yet; nothing else assigns the field.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' On first read, fetches the Cod_pf parameter from TearOff (which may itself be created at
        ''' that moment) and caches it in _Cod_pf_W. Later reads skip the tear-off and return the
        ''' cached object, so a value set through WhereClause.Cod_pf on one read is still present on
        ''' the next. If TearOff.Cod_pf ever returned Nothing, the cache would stay empty and the
        ''' tear-off would be asked again on each read.
        ''' </summary>
        Public ReadOnly Property Cod_pf() As WhereParameter
            Get
                If _Cod_pf_W Is Nothing Then
                    _Cod_pf_W = TearOff.Cod_pf
                End If
                Return _Cod_pf_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy-cache pattern as Cod_pf, backed by _Lotacao_pf_W; each column keeps its own
        ''' cache field, so caching one column never creates another column's parameter.
        ''' </summary>
        Public ReadOnly Property Lotacao_pf() As WhereParameter
            Get
                If _Lotacao_pf_W Is Nothing Then
                    _Lotacao_pf_W = TearOff.Lotacao_pf
                End If
                Return _Lotacao_pf_W
            End Get
        End Property

        Public ReadOnly Property Cargo_pf() As WhereParameter
            Get
                If _Cargo_pf_W Is Nothing Then
                    _Cargo_pf_W = TearOff.Cargo_pf
                End If
                Return _Cargo_pf_W
            End Get
        End Property

        ''' <summary>
        ''' Backed by _Dtadm_pf_W; two reads return the same WhereParameter instance because only
        ''' the first read reaches TearOff.Dtadm_pf.
        ''' </summary>
        Public ReadOnly Property Dtadm_pf() As WhereParameter
            Get
                If _Dtadm_pf_W Is Nothing Then
                    _Dtadm_pf_W = TearOff.Dtadm_pf
                End If
                Return _Dtadm_pf_W
            End Get
        End Property

        Public ReadOnly Property Corresp_pf() As WhereParameter
            Get
                If _Corresp_pf_W Is Nothing Then
                    _Corresp_pf_W = TearOff.Corresp_pf
                End If
                Return _Corresp_pf_W
            End Get
        End Property

        Public ReadOnly Property Estciv_pf() As WhereParameter
            Get
                If _Estciv_pf_W Is Nothing Then
                    _Estciv_pf_W = TearOff.Estciv_pf
                End If
                Return _Estciv_pf_W
            End Get
        End Property

        ''' <summary>
        ''' Backed by _Doc_pf_W. Renaming this property without renaming its backing field still
        ''' compiles, but both names must match the tear-off member it delegates to.
        ''' </summary>
        Public ReadOnly Property Doc_pf() As WhereParameter
            Get
                If _Doc_pf_W Is Nothing Then
                    _Doc_pf_W = TearOff.Doc_pf
                End If
                Return _Doc_pf_W
            End Get
        End Property

        Public ReadOnly Property Tdoc_pf() As WhereParameter
            Get
                If _Tdoc_pf_W Is Nothing Then
                    _Tdoc_pf_W = TearOff.Tdoc_pf
                End If
                Return _Tdoc_pf_W
            End Get
        End Property

        Public ReadOnly Property Dtdoc_pf() As WhereParameter
            Get
                If _Dtdoc_pf_W Is Nothing Then
                    _Dtdoc_pf_W = TearOff.Dtdoc_pf
                End If
                Return _Dtdoc_pf_W
            End Get
        End Property

        ''' <summary>
        ''' Backed by _Sexo_pf_W; the Nothing test on the field is the only guard, so resetting the
        ''' field to Nothing would make the next read fetch a fresh parameter from the tear-off.
        ''' </summary>
        Public ReadOnly Property Sexo_pf() As WhereParameter
            Get
                If _Sexo_pf_W Is Nothing Then
                    _Sexo_pf_W = TearOff.Sexo_pf
                End If
                Return _Sexo_pf_W
            End Get
        End Property

        Public ReadOnly Property Nacion_pf() As WhereParameter
            Get
                If _Nacion_pf_W Is Nothing Then
                    _Nacion_pf_W = TearOff.Nacion_pf
                End If
                Return _Nacion_pf_W
            End Get
        End Property

        Public ReadOnly Property Numdep_pf() As WhereParameter
            Get
                If _Numdep_pf_W Is Nothing Then
                    _Numdep_pf_W = TearOff.Numdep_pf
                End If
                Return _Numdep_pf_W
            End Get
        End Property

        Public ReadOnly Property Pai_pf() As WhereParameter
            Get
                If _Pai_pf_W Is Nothing Then
                    _Pai_pf_W = TearOff.Pai_pf
                End If
                Return _Pai_pf_W
            End Get
        End Property

        Public ReadOnly Property Dtpai_pf() As WhereParameter
            Get
                If _Dtpai_pf_W Is Nothing Then
                    _Dtpai_pf_W = TearOff.Dtpai_pf
                End If
                Return _Dtpai_pf_W
            End Get
        End Property

        Public ReadOnly Property Mae_pf() As WhereParameter
            Get
                If _Mae_pf_W Is Nothing Then
                    _Mae_pf_W = TearOff.Mae_pf
                End If
                Return _Mae_pf_W
            End Get
        End Property

        Public ReadOnly Property Dtmae_pf() As WhereParameter
            Get
                If _Dtmae_pf_W Is Nothing Then
                    _Dtmae_pf_W = TearOff.Dtmae_pf
                End If
                Return _Dtmae_pf_W
            End Get
        End Property

        ''' <summary>
        ''' Backed by _Naturalid_pf_W, following the same first-read fetch and cache as the
        ''' properties above.
        ''' </summary>
        Public ReadOnly Property Naturalid_pf() As WhereParameter
            Get
                If _Naturalid_pf_W Is Nothing Then
                    _Naturalid_pf_W = TearOff.Naturalid_pf
                End If
                Return _Naturalid_pf_W
            End Get
        End Property

        Public ReadOnly Property CodNacao_pf() As WhereParameter
            Get
                If _CodNacao_pf_W Is Nothing Then
                    _CodNacao_pf_W = TearOff.CodNacao_pf
                End If
                Return _CodNacao_pf_W
            End Get
        End Property

        Public ReadOnly Property CodGrau_pf() As WhereParameter
            Get
                If _CodGrau_pf_W Is Nothing Then
                    _CodGrau_pf_W = TearOff.CodGrau_pf
                End If
                Return _CodGrau_pf_W
            End Get
        End Property

        Public ReadOnly Property CodRaca_pf() As WhereParameter
            Get
                If _CodRaca_pf_W Is Nothing Then
                    _CodRaca_pf_W = TearOff.CodRaca_pf
                End If
                Return _CodRaca_pf_W
            End Get
        End Property

        Public ReadOnly Property CodSMil_pf() As WhereParameter
            Get
                If _CodSMil_pf_W Is Nothing Then
                    _CodSMil_pf_W = TearOff.CodSMil_pf
                End If
                Return _CodSMil_pf_W
            End Get
        End Property

        ''' <summary>
        ''' UfNasc_pf is the last column exposed as a property here; like the others it caches
        ''' TearOff.UfNasc_pf in _UfNasc_pf_W on first read.
        ''' </summary>
        Public ReadOnly Property UfNasc_pf() As WhereParameter
            Get
                If _UfNasc_pf_W Is Nothing Then
                    _UfNasc_pf_W = TearOff.UfNasc_pf
                End If
                Return _UfNasc_pf_W
            End Get
        End Property


        ''' <summary>
        ''' Every cache field starts as Nothing, which the getters read as "not fetched yet". Once
        ''' assigned, a field is never cleared by the code in this class, so each WhereClause
        ''' instance keeps at most one WhereParameter per column.
        ''' </summary>
        Private _Cod_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Lotacao_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Cargo_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Dtadm_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Corresp_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Estciv_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Doc_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Tdoc_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Dtdoc_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Sexo_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Nacion_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Numdep_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Pai_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Dtpai_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Mae_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Dtmae_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Naturalid_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodNacao_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodGrau_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodRaca_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodSMil_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _UfNasc_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CidadeNat_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _FatorRH_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _RegCasamento_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Cdi_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumPro_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _UniaoEstavel_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DetalhaNacao_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodNacaoOrigem_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodMunicNasc_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _IndicativoFiscal_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _FormaTributacao_pf_W As Talledex.UAU.DAL.WhereParameter = Nothing
        ''' <summary>
        ''' Assigned only by the constructor and held for as long as this WhereClause lives.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Written only by the TearOff getter, on its first read; until then it is Nothing.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

    End Class

End Class
