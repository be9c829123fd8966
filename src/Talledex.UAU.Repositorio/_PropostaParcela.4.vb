' Gives _PropostaParcela three nested pieces for one database table's columns: string constants
' naming each column, a private holder with one ADODB Field per column, and a WhereClause that
' hands out one WhereParameter per column. A WhereClause is built around an entity. On the first
' read of any column property it creates a single TearOffWhereParameter bound to itself. Each
' column property asks that shared tear-off for its own parameter once and caches it, so every
' later read of that column on the same clause returns the same object. State is kept per
' WhereClause instance, so separate clauses never share a tear-off or cached parameters.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports UAUADODB

Imports System.Runtime.InteropServices

Partial Public MustInherit Class _PropostaParcela
Inherits SqlClientEntity

#Region "ColumnNames Class"

    ''' <summary>
    ''' ComVisible(false) hides this nested type from COM clients even when the assembly itself
    ''' is exposed to COM.
    ''' </summary>
    <ComVisible(false)> _
    Public Class ColumnNames
    
        ''' <summary>
        ''' The string value, not the constant's name, is what reaches a query, so it must match
        ''' the table's column name. Each constant here is spelled exactly as its identifier.
        ''' </summary>
        Public Const NumProp_ppar As String = "NumProp_ppar"
        ''' <summary>
        ''' Each constant is a Const, so the compiler copies its string into any assembly that
        ''' references it. After a value changes here, code in other assemblies keeps the old text
        ''' until it is rebuilt.
        ''' </summary>
        Public Const NumParc_ppar As String = "NumParc_ppar"
        ''' <summary>
        ''' The mixed casing of Tipo_pPar is used as it stands by the constant, the MyFields
        ''' property and the WhereClause property.
        ''' </summary>
        Public Const Tipo_pPar As String = "Tipo_pPar"
        Public Const NumParcGer_ppar As String = "NumParcGer_ppar"
        ''' <summary>
        ''' Data_ppar and DataParc_ppar name two different columns. Queries match on the exact
        ''' string, so choosing the wrong constant still compiles but targets the other column.
        ''' </summary>
        Public Const Data_ppar As String = "Data_ppar"
        Public Const Valor_ppar As String = "Valor_ppar"
        Public Const Origem_ppar As String = "Origem_ppar"
        Public Const JurosParc_ppar As String = "JurosParc_ppar"
        Public Const CodTv_ppar As String = "CodTv_ppar"
        Public Const CodIdx_ppar As String = "CodIdx_ppar"
        Public Const AmortParc_ppar As String = "AmortParc_ppar"
        Public Const BeginEndParc_ppar As String = "BeginEndParc_ppar"
        Public Const DataIdxParc_ppar As String = "DataIdxParc_ppar"
        Public Const DataJurParc_ppar As String = "DataJurParc_ppar"
        Public Const TotParc_ppar As String = "TotParc_ppar"
        Public Const DataParc_ppar As String = "DataParc_ppar"
        Public Const GrupoIdx_ppar As String = "GrupoIdx_ppar"
        Public Const GrupoParc_ppar As String = "GrupoParc_ppar"
        Public Const CobrarMulta_ppar As String = "CobrarMulta_ppar"
        Public Const CobrarJurosAtr_ppar As String = "CobrarJurosAtr_ppar"
        Public Const CobrarImposto_ppar As String = "CobrarImposto_ppar"
        Public Const CobrarCPMF_ppar As String = "CobrarCPMF_ppar"
        Public Const TotParcGrupo_ppar As String = "TotParcGrupo_ppar"
        Public Const DtJurosComJuros_ppar As String = "DtJurosComJuros_ppar"
        Public Const DataIniPeriodoAluguel_ppar As String = "DataIniPeriodoAluguel_ppar"
        Public Const DataSegJuros_ppar As String = "DataSegJuros_ppar"
        Public Const PorcSegJuros_ppar As String = "PorcSegJuros_ppar"
        Public Const CarenciaAtraso_ppar As String = "CarenciaAtraso_ppar"
        Public Const CarenciaAtrasoCorrecao_ppar As String = "CarenciaAtrasoCorrecao_ppar"
        Public Const CobrarJurosProRata_ppar As String = "CobrarJurosProRata_ppar"
        Public Const CobrarJurosProRataPrimeiroMes_ppar As String = "CobrarJurosProRataPrimeiroMes_ppar"
        Public Const CobrarTaxaAdm_ppar As String = "CobrarTaxaAdm_ppar"
        ''' <summary>
        ''' A column added to this list needs a matching Field property in MyFields. To be
        ''' filterable it also needs a WhereClause property and its own cache field, all spelled the
        ''' same way.
        ''' </summary>
        Public Const NumMdrPreferencial_ppar As String = "NumMdrPreferencial_ppar"

    End Class
#End Region

#Region "MyFields"
    ''' <summary>
    ''' Holds one ADODB Field per column listed in ColumnNames, under the same names. It is
    ''' private to _PropostaParcela.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' These are auto-properties of a reference type, so reading one before it is assigned
        ''' gives Nothing.
        ''' </summary>
        Public Property NumProp_ppar As Field
        ''' <summary>
        ''' Property names copy the ColumnNames constants one for one, so a Field can be paired with
        ''' its column by name. Renaming a column means renaming the property here as well.
        ''' </summary>
        Public Property NumParc_ppar As Field
        ''' <summary>
        ''' VB identifiers ignore case, so a second member spelled Tipo_ppar could not sit beside
        ''' this one. The unusual casing is carried as it stands and does not change the name's
        ''' identity.
        ''' </summary>
        Public Property Tipo_pPar As Field
        Public Property NumParcGer_ppar As Field
        Public Property Data_ppar As Field
        Public Property Valor_ppar As Field
        Public Property Origem_ppar As Field
        Public Property JurosParc_ppar As Field
        Public Property CodTv_ppar As Field
        Public Property CodIdx_ppar As Field
        Public Property AmortParc_ppar As Field
        Public Property BeginEndParc_ppar As Field
        Public Property DataIdxParc_ppar As Field
        Public Property DataJurParc_ppar As Field
        Public Property TotParc_ppar As Field
        Public Property DataParc_ppar As Field
        Public Property GrupoIdx_ppar As Field
        Public Property GrupoParc_ppar As Field
        Public Property CobrarMulta_ppar As Field
        Public Property CobrarJurosAtr_ppar As Field
        Public Property CobrarImposto_ppar As Field
        Public Property CobrarCPMF_ppar As Field
        Public Property TotParcGrupo_ppar As Field
        Public Property DtJurosComJuros_ppar As Field
        Public Property DataIniPeriodoAluguel_ppar As Field
        Public Property DataSegJuros_ppar As Field
        Public Property PorcSegJuros_ppar As Field
        Public Property CarenciaAtraso_ppar As Field
        Public Property CarenciaAtrasoCorrecao_ppar As Field
        Public Property CobrarJurosProRata_ppar As Field
        Public Property CobrarJurosProRataPrimeiroMes_ppar As Field
        Public Property CobrarTaxaAdm_ppar As Field
        Public Property NumMdrPreferencial_ppar As Field
    End Class
#End Region

#Region "WhereClause"

    <ComVisible(false)> _
    Partial Public Class WhereClause
        ''' <summary>
        ''' The entity is stored as given, with no null check. The constructor does not touch
        ''' TearOff, so no parameter object exists until a column property is first read.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Only _entity is set here. The caches and _tearOff keep their Nothing initializers
            ' until a property is read, so constructing a clause does no work beyond this
            ' assignment.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Built on first read and kept for the life of this WhereClause. Every column property
        ''' below draws from this same TearOffWhereParameter, which is handed this WhereClause
        ''' rather than the entity.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' This check makes creation lazy: a clause whose TearOff and column properties are
                ' never read never builds a TearOffWhereParameter at all.
                If _tearOff Is Nothing Then
                    ' Passing Me binds the tear-off to this clause. Two WhereClause objects built
                    ' over the same entity therefore each get their own tear-off and their own set
                    ' of parameters.
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                ' Every column getter reaches the tear-off through this property, never through
                ' _tearOff directly. That is what guarantees the tear-off exists before a column
                ' member is read on it.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Returns the same WhereParameter object on every read. The first read takes it from
        ''' TearOff and caches it, and later reads return the cached object. The other column
        ''' properties follow the same pattern.
        ''' </summary>
        Public ReadOnly Property NumProp_ppar() As  WhereParameter 
            Get
                ' Nothing means the parameter has not been requested yet. This class never
                ' resets the field, so once filled the cached parameter stays for the life of
                ' the clause.
                If _NumProp_ppar_W Is Nothing Then
                    ' Reading TearOff here may itself build the tear-off. The first column read on
                    ' a fresh clause therefore does two lazy steps in order: create the tear-off,
                    ' then take this column's parameter from it.
                    _NumProp_ppar_W = TearOff.NumProp_ppar
                End If
                ' The cached reference is returned rather than a new object, so any change a
                ' caller makes to it is seen by every later read of NumProp_ppar on this clause.
                Return _NumProp_ppar_W
            End Get
        End Property

        Public ReadOnly Property NumParc_ppar() As  WhereParameter 
            Get
                ' Only this getter assigns _NumParc_ppar_W, so its value changes at most once per
                ' clause, from Nothing to whatever the tear-off supplies.
                If _NumParc_ppar_W Is Nothing Then
                    _NumParc_ppar_W = TearOff.NumParc_ppar
                End If
                Return _NumParc_ppar_W
            End Get
        End Property

        Public ReadOnly Property Tipo_pPar() As  WhereParameter 
            Get
                If _Tipo_pPar_W Is Nothing Then
                    _Tipo_pPar_W = TearOff.Tipo_pPar
                End If
                Return _Tipo_pPar_W
            End Get
        End Property

        Public ReadOnly Property NumParcGer_ppar() As  WhereParameter 
            Get
                If _NumParcGer_ppar_W Is Nothing Then
                    _NumParcGer_ppar_W = TearOff.NumParcGer_ppar
                End If
                Return _NumParcGer_ppar_W
            End Get
        End Property

        ''' <summary>
        ''' Each getter reads only its own TearOff member. Reading Data_ppar fills no other cache
        ''' and leaves the remaining columns untouched.
        ''' </summary>
        Public ReadOnly Property Data_ppar() As  WhereParameter 
            Get
                If _Data_ppar_W Is Nothing Then
                    _Data_ppar_W = TearOff.Data_ppar
                End If
                Return _Data_ppar_W
            End Get
        End Property

        ''' <summary>
        ''' Worked example: on a new clause, reading NumProp_ppar twice and Valor_ppar once builds
        ''' one tear-off and calls into it twice, once for each column. The second NumProp_ppar read
        ''' is served from its cache.
        ''' </summary>
        Public ReadOnly Property Valor_ppar() As  WhereParameter 
            Get
                If _Valor_ppar_W Is Nothing Then
                    _Valor_ppar_W = TearOff.Valor_ppar
                End If
                Return _Valor_ppar_W
            End Get
        End Property

        Public ReadOnly Property Origem_ppar() As  WhereParameter 
            Get
                If _Origem_ppar_W Is Nothing Then
                    _Origem_ppar_W = TearOff.Origem_ppar
                End If
                Return _Origem_ppar_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing doubles as the not-yet-requested marker. If TearOff.JurosParc_ppar ever yielded
        ''' Nothing, the cache would stay empty and every read would call into the tear-off again.
        ''' </summary>
        Public ReadOnly Property JurosParc_ppar() As  WhereParameter 
            Get
                If _JurosParc_ppar_W Is Nothing Then
                    _JurosParc_ppar_W = TearOff.JurosParc_ppar
                End If
                Return _JurosParc_ppar_W
            End Get
        End Property

        Public ReadOnly Property CodTv_ppar() As  WhereParameter 
            Get
                If _CodTv_ppar_W Is Nothing Then
                    _CodTv_ppar_W = TearOff.CodTv_ppar
                End If
                Return _CodTv_ppar_W
            End Get
        End Property

        Public ReadOnly Property CodIdx_ppar() As  WhereParameter 
            Get
                If _CodIdx_ppar_W Is Nothing Then
                    _CodIdx_ppar_W = TearOff.CodIdx_ppar
                End If
                Return _CodIdx_ppar_W
            End Get
        End Property

        Public ReadOnly Property AmortParc_ppar() As  WhereParameter 
            Get
                If _AmortParc_ppar_W Is Nothing Then
                    _AmortParc_ppar_W = TearOff.AmortParc_ppar
                End If
                Return _AmortParc_ppar_W
            End Get
        End Property

        Public ReadOnly Property BeginEndParc_ppar() As  WhereParameter 
            Get
                If _BeginEndParc_ppar_W Is Nothing Then
                    _BeginEndParc_ppar_W = TearOff.BeginEndParc_ppar
                End If
                Return _BeginEndParc_ppar_W
            End Get
        End Property

        Public ReadOnly Property DataIdxParc_ppar() As  WhereParameter 
            Get
                If _DataIdxParc_ppar_W Is Nothing Then
                    _DataIdxParc_ppar_W = TearOff.DataIdxParc_ppar
                End If
                Return _DataIdxParc_ppar_W
            End Get
        End Property

        Public ReadOnly Property DataJurParc_ppar() As  WhereParameter 
            Get
                If _DataJurParc_ppar_W Is Nothing Then
                    _DataJurParc_ppar_W = TearOff.DataJurParc_ppar
                End If
                Return _DataJurParc_ppar_W
            End Get
        End Property

        ''' <summary>
        ''' TotParc_ppar and TotParcGrupo_ppar are separate properties with separate caches, so
        ''' reading one never fills the other.
        ''' </summary>
        Public ReadOnly Property TotParc_ppar() As  WhereParameter 
            Get
                If _TotParc_ppar_W Is Nothing Then
                    _TotParc_ppar_W = TearOff.TotParc_ppar
                End If
                Return _TotParc_ppar_W
            End Get
        End Property

        Public ReadOnly Property DataParc_ppar() As  WhereParameter 
            Get
                If _DataParc_ppar_W Is Nothing Then
                    _DataParc_ppar_W = TearOff.DataParc_ppar
                End If
                Return _DataParc_ppar_W
            End Get
        End Property

        Public ReadOnly Property GrupoIdx_ppar() As  WhereParameter 
            Get
                If _GrupoIdx_ppar_W Is Nothing Then
                    _GrupoIdx_ppar_W = TearOff.GrupoIdx_ppar
                End If
                Return _GrupoIdx_ppar_W
            End Get
        End Property

        ''' <summary>
        ''' These properties have no setter, so callers cannot swap in another parameter. Getting a
        ''' fresh set of parameters needs a new WhereClause.
        ''' </summary>
        Public ReadOnly Property GrupoParc_ppar() As  WhereParameter 
            Get
                If _GrupoParc_ppar_W Is Nothing Then
                    _GrupoParc_ppar_W = TearOff.GrupoParc_ppar
                End If
                Return _GrupoParc_ppar_W
            End Get
        End Property

        Public ReadOnly Property CobrarMulta_ppar() As  WhereParameter 
            Get
                If _CobrarMulta_ppar_W Is Nothing Then
                    _CobrarMulta_ppar_W = TearOff.CobrarMulta_ppar
                End If
                Return _CobrarMulta_ppar_W
            End Get
        End Property

        Public ReadOnly Property CobrarJurosAtr_ppar() As  WhereParameter 
            Get
                If _CobrarJurosAtr_ppar_W Is Nothing Then
                    _CobrarJurosAtr_ppar_W = TearOff.CobrarJurosAtr_ppar
                End If
                Return _CobrarJurosAtr_ppar_W
            End Get
        End Property

        Public ReadOnly Property CobrarImposto_ppar() As  WhereParameter 
            Get
                If _CobrarImposto_ppar_W Is Nothing Then
                    _CobrarImposto_ppar_W = TearOff.CobrarImposto_ppar
                End If
                Return _CobrarImposto_ppar_W
            End Get
        End Property

        Public ReadOnly Property CobrarCPMF_ppar() As  WhereParameter 
            Get
                If _CobrarCPMF_ppar_W Is Nothing Then
                    _CobrarCPMF_ppar_W = TearOff.CobrarCPMF_ppar
                End If
                Return _CobrarCPMF_ppar_W
            End Get
        End Property

        Public ReadOnly Property TotParcGrupo_ppar() As  WhereParameter 
            Get
                If _TotParcGrupo_ppar_W Is Nothing Then
                    _TotParcGrupo_ppar_W = TearOff.TotParcGrupo_ppar
                End If
                Return _TotParcGrupo_ppar_W
            End Get
        End Property

        Public ReadOnly Property DtJurosComJuros_ppar() As  WhereParameter 
            Get
                If _DtJurosComJuros_ppar_W Is Nothing Then
                    _DtJurosComJuros_ppar_W = TearOff.DtJurosComJuros_ppar
                End If
                Return _DtJurosComJuros_ppar_W
            End Get
        End Property

        ''' <summary>
        ''' Each getter must pair the TearOff member and the cache field of its own column. Reusing
        ''' another column's cache field would still compile but would make two properties return
        ''' one shared parameter.
        ''' </summary>
        Public ReadOnly Property DataIniPeriodoAluguel_ppar() As  WhereParameter 
            Get
                If _DataIniPeriodoAluguel_ppar_W Is Nothing Then
                    _DataIniPeriodoAluguel_ppar_W = TearOff.DataIniPeriodoAluguel_ppar
                End If
                Return _DataIniPeriodoAluguel_ppar_W
            End Get
        End Property

        Public ReadOnly Property DataSegJuros_ppar() As  WhereParameter 
            Get
                If _DataSegJuros_ppar_W Is Nothing Then
                    _DataSegJuros_ppar_W = TearOff.DataSegJuros_ppar
                End If
                Return _DataSegJuros_ppar_W
            End Get
        End Property

        Public ReadOnly Property PorcSegJuros_ppar() As  WhereParameter 
            Get
                If _PorcSegJuros_ppar_W Is Nothing Then
                    _PorcSegJuros_ppar_W = TearOff.PorcSegJuros_ppar
                End If
                Return _PorcSegJuros_ppar_W
            End Get
        End Property

        Public ReadOnly Property CarenciaAtraso_ppar() As  WhereParameter 
            Get
                If _CarenciaAtraso_ppar_W Is Nothing Then
                    _CarenciaAtraso_ppar_W = TearOff.CarenciaAtraso_ppar
                End If
                Return _CarenciaAtraso_ppar_W
            End Get
        End Property

        Public ReadOnly Property CarenciaAtrasoCorrecao_ppar() As  WhereParameter 
            Get
                If _CarenciaAtrasoCorrecao_ppar_W Is Nothing Then
                    _CarenciaAtrasoCorrecao_ppar_W = TearOff.CarenciaAtrasoCorrecao_ppar
                End If
                Return _CarenciaAtrasoCorrecao_ppar_W
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRata_ppar() As  WhereParameter 
            Get
                If _CobrarJurosProRata_ppar_W Is Nothing Then
                    _CobrarJurosProRata_ppar_W = TearOff.CobrarJurosProRata_ppar
                End If
                Return _CobrarJurosProRata_ppar_W
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRataPrimeiroMes_ppar() As  WhereParameter 
            Get
                If _CobrarJurosProRataPrimeiroMes_ppar_W Is Nothing Then
                    _CobrarJurosProRataPrimeiroMes_ppar_W = TearOff.CobrarJurosProRataPrimeiroMes_ppar
                End If
                ' The object returned is the very one the tear-off produced for this column on the
                ' first read.
                Return _CobrarJurosProRataPrimeiroMes_ppar_W
            End Get
        End Property

      
        ''' <summary>
        ''' Backing caches for the column properties. Each starts as Nothing and is filled on
        ''' the first read of its property.
        ''' </summary>
        Private _NumProp_ppar_W As WhereParameter = Nothing
        ''' <summary>
        ''' The explicit = Nothing equals the default for a reference field. The Is Nothing tests in
        ''' the getters depend on this starting value.
        ''' </summary>
        Private _NumParc_ppar_W As WhereParameter = Nothing
        Private _Tipo_pPar_W As WhereParameter = Nothing
        Private _NumParcGer_ppar_W As WhereParameter = Nothing
        Private _Data_ppar_W As WhereParameter = Nothing
        Private _Valor_ppar_W As WhereParameter = Nothing
        Private _Origem_ppar_W As WhereParameter = Nothing
        Private _JurosParc_ppar_W As WhereParameter = Nothing
        Private _CodTv_ppar_W As WhereParameter = Nothing
        Private _CodIdx_ppar_W As WhereParameter = Nothing
        Private _AmortParc_ppar_W As WhereParameter = Nothing
        Private _BeginEndParc_ppar_W As WhereParameter = Nothing
        Private _DataIdxParc_ppar_W As WhereParameter = Nothing
        Private _DataJurParc_ppar_W As WhereParameter = Nothing
        Private _TotParc_ppar_W As WhereParameter = Nothing
        Private _DataParc_ppar_W As WhereParameter = Nothing
        Private _GrupoIdx_ppar_W As WhereParameter = Nothing
        Private _GrupoParc_ppar_W As WhereParameter = Nothing
        Private _CobrarMulta_ppar_W As WhereParameter = Nothing
        Private _CobrarJurosAtr_ppar_W As WhereParameter = Nothing
        Private _CobrarImposto_ppar_W As WhereParameter = Nothing
        Private _CobrarCPMF_ppar_W As WhereParameter = Nothing
        Private _TotParcGrupo_ppar_W As WhereParameter = Nothing
        Private _DtJurosComJuros_ppar_W As WhereParameter = Nothing
        Private _DataIniPeriodoAluguel_ppar_W As WhereParameter = Nothing
        Private _DataSegJuros_ppar_W As WhereParameter = Nothing
        Private _PorcSegJuros_ppar_W As WhereParameter = Nothing
        Private _CarenciaAtraso_ppar_W As WhereParameter = Nothing
        Private _CarenciaAtrasoCorrecao_ppar_W As WhereParameter = Nothing
        Private _CobrarJurosProRata_ppar_W As WhereParameter = Nothing
        Private _CobrarJurosProRataPrimeiroMes_ppar_W As WhereParameter = Nothing
        Private _CobrarTaxaAdm_ppar_W As WhereParameter = Nothing
        ''' <summary>
        ''' Like every cache field here, this one belongs to a single clause instance and is not
        ''' shared with other WhereClause objects.
        ''' </summary>
        Private _NumMdrPreferencial_ppar_W As WhereParameter = Nothing
        ''' <summary>
        ''' Set once by the constructor and never replaced afterwards.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Nothing until TearOff is first read, either directly or through any column property.
        ''' After that it holds the single instance for this clause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class

#End Region

End Class
