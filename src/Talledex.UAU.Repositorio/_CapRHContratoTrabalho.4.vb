' Gathers column-name strings, per-column ADO field holders and a lazily built where-clause helper
' for the `_CapRHContratoTrabalho` entity, all nested in a partial abstract class that extends
' `SqlClientEntity`. Each column name appears twice: as an instance property on
' `CapRHContratoTrabalhoColumnNames` and as a `Const` on `ColumnNames`, and in both places the
' string equals the identifier. `WhereClause` keeps the entity it was built with and creates one
' `TearOffWhereParameter` on first demand. Each of its per-column properties asks that tear-off
' for a `WhereParameter` once and caches it, so repeated reads of the same property hand back the
' same object for the life of the `WhereClause`.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

Imports Talledex.UAU.DAL.Exceptions

Partial Public MustInherit Class _CapRHContratoTrabalho
	Inherits Talledex.UAU.DAL.SqlClientEntity

    Partial Public Class CapRHContratoTrabalhoColumnNames

        ''' <summary>
        ''' Unlike the constants in `ColumnNames`, this is an instance property, so callers need an
        ''' instance of `CapRHContratoTrabalhoColumnNames` to read it. Its text matches
        ''' `ColumnNames.CodPesEntQualificadora_CapRhCT`, so a column rename has to be applied in
        ''' both places.
        ''' </summary>
        Public ReadOnly Property CodPesEntQualificadora_CapRhCT() As String
            Get
                Return "CodPesEntQualificadora_CapRhCT"
            End Get
        End Property

        ''' <summary>
        ''' The same duplication applies here: this string must stay equal to
        ''' `ColumnNames.CodPesEstAtivPratica_CapRhCT`, or lookups made through the two paths will
        ''' disagree.
        ''' </summary>
        Public ReadOnly Property CodPesEstAtivPratica_CapRhCT() As String
            Get
                Return "CodPesEstAtivPratica_CapRhCT"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' `ComVisible(False)` keeps this class out of the COM type library, even if the assembly as a
    ''' whole is exposed to COM.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

	    ''' <summary>
	    ''' Each value equals its own identifier, so `ColumnNames.X` yields exactly the column name
	    ''' `X`. Because these are `Const`, they are fixed at compile time and can be used wherever
	    ''' a constant expression is required, such as `Select Case` labels.
	    ''' </summary>
	    Public Const NumCapRH_CapRhCT As String = "NumCapRH_CapRhCT"
	    Public Const TpAdmissao_CapRhCT As String = "TpAdmissao_CapRhCT"
	    Public Const IndAdmissao_CapRhCT As String = "IndAdmissao_CapRhCT"
	    Public Const NatAtividade_CapRhCT As String = "NatAtividade_CapRhCT"
	    ''' <summary>
	    ''' This is only the name of the column, not its value. Any date handling happens wherever
	    ''' the matching field or where-parameter is read, not here.
	    ''' </summary>
	    Public Const DtTerminoContrato_CapRhCT As String = "DtTerminoContrato_CapRhCT"
	    Public Const TrabTemporario_CapRhCT As String = "TrabTemporario_CapRhCT"
	    Public Const MotivoContratacao_CapRhCT As String = "MotivoContratacao_CapRhCT"
	    Public Const CpfSubstituido_CapRhCT As String = "CpfSubstituido_CapRhCT"
	    Public Const UsrAlt_CapRhCT As String = "UsrAlt_CapRhCT"
	    Public Const DataAlt_CapRhCT As String = "DataAlt_CapRhCT"
	    Public Const TipoRegPrev_CapRhCT As String = "TipoRegPrev_CapRhCT"
	    Public Const TipoRegTrab_CapRhCT As String = "TipoRegTrab_CapRhCT"
	    Public Const CotaDeficiencia_CapRhCT As String = "CotaDeficiencia_CapRhCT"
	    Public Const JustificativaContratacao_CapRhCT As String = "JustificativaContratacao_CapRhCT"
	    Public Const DescSalarioVariavel_CapRhCT As String = "DescSalarioVariavel_CapRhCT"
	    Public Const EmpEduc_CapRhCT As String = "EmpEduc_CapRhCT"
	    Public Const NumEntEduc_CapRhCT As String = "NumEntEduc_CapRhCT"
	    ''' <summary>
	    ''' Column names are passed to the database layer verbatim, so a typo in any value here
	    ''' would name a different or nonexistent column; the mixed casing must match the table as
	    ''' written.
	    ''' </summary>
	    Public Const MtvDesligTSV_CapRhCT As String = "MtvDesligTSV_CapRhCT"
	    Public Const ClauAsseg_CapRhCT As String = "ClauAsseg_CapRhCT"
	    Public Const TmpParc_CapRhCT As String = "TmpParc_CapRhCT"
	    Public Const JustificativaProrrogacao_CapRhCT As String = "JustificativaProrrogacao_CapRhCT"
	    Public Const ObjetoDeterminante_CapRhCT As String = "ObjetoDeterminante_CapRhCT"
	    Public Const NrProcTrab_CapRhCT As String = "NrProcTrab_CapRhCT"
	    Public Const MatriculaTSVE_CapRhCT As String = "MatriculaTSVE_CapRhCT"
	    ''' <summary>
	    ''' These last two constants are the only ones that also have instance-property counterparts
	    ''' in `CapRHContratoTrabalhoColumnNames` above, so they carry the extra duty of staying in
	    ''' sync with those properties.
	    ''' </summary>
	    Public Const CodPesEntQualificadora_CapRhCT As String = "CodPesEntQualificadora_CapRhCT"
	    Public Const CodPesEstAtivPratica_CapRhCT As String = "CodPesEstAtivPratica_CapRhCT"

    End Class

    ''' <summary>
    ''' Holds one `UAUADODB.Field` per column, named to match `ColumnNames` one for one. Being
    ''' `Private`, it is reachable only from code inside `_CapRHContratoTrabalho`. The
    ''' auto-implemented properties start as `Nothing` and hold whatever field object is later
    ''' assigned to them.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' The field objects themselves come from outside this class; `MyFields` only groups
        ''' references to them and adds no checks on type or null.
        ''' </summary>
        Public Property NumCapRH_CapRhCT As UAUADODB.Field
        Public Property TpAdmissao_CapRhCT As UAUADODB.Field
        Public Property IndAdmissao_CapRhCT As UAUADODB.Field
        Public Property NatAtividade_CapRhCT As UAUADODB.Field
        Public Property DtTerminoContrato_CapRhCT As UAUADODB.Field
        Public Property TrabTemporario_CapRhCT As UAUADODB.Field
        Public Property MotivoContratacao_CapRhCT As UAUADODB.Field
        Public Property CpfSubstituido_CapRhCT As UAUADODB.Field
        Public Property UsrAlt_CapRhCT As UAUADODB.Field
        Public Property DataAlt_CapRhCT As UAUADODB.Field
        Public Property TipoRegPrev_CapRhCT As UAUADODB.Field
        Public Property TipoRegTrab_CapRhCT As UAUADODB.Field
        Public Property CotaDeficiencia_CapRhCT As UAUADODB.Field
        Public Property JustificativaContratacao_CapRhCT As UAUADODB.Field
        Public Property DescSalarioVariavel_CapRhCT As UAUADODB.Field
        Public Property EmpEduc_CapRhCT As UAUADODB.Field
        Public Property NumEntEduc_CapRhCT As UAUADODB.Field
        Public Property MtvDesligTSV_CapRhCT As UAUADODB.Field
        Public Property ClauAsseg_CapRhCT As UAUADODB.Field
        Public Property TmpParc_CapRhCT As UAUADODB.Field
        Public Property JustificativaProrrogacao_CapRhCT As UAUADODB.Field
        Public Property ObjetoDeterminante_CapRhCT As UAUADODB.Field
        Public Property NrProcTrab_CapRhCT As UAUADODB.Field
        Public Property MatriculaTSVE_CapRhCT As UAUADODB.Field
        ''' <summary>
        ''' These two entries follow the same pattern as the rest, so code that walks the columns in
        ''' `ColumnNames` order can pair each name with the property of the same name here.
        ''' </summary>
        Public Property CodPesEntQualificadora_CapRhCT As UAUADODB.Field
        Public Property CodPesEstAtivPratica_CapRhCT As UAUADODB.Field
    End Class

#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class WhereClause

        ''' <summary>
        ''' Set once by the constructor and then kept for the lifetime of this `WhereClause`.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        ''' <summary>
        ''' Stays `Nothing` until `TearOff` is first read, so building a `WhereClause` creates no
        ''' tear-off object by itself.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Only stores the entity. No tear-off or where-parameters are built here, which keeps
        ''' construction cheap when no filter is ever used.
        ''' </summary>
        Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            _entity = entity
        End Sub
    
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The tear-off is created on first use and reused afterwards, so every per-column
                ' property below draws from one shared `TearOffWhereParameter`. `Me` is passed in
                ' so the tear-off can refer back to this `WhereClause`.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each column has a private cache field beside its property. Example: on the first read of
        ''' `NumCapRH_CapRhCT` the cache is `Nothing`, so the getter reads
        ''' `TearOff.NumCapRH_CapRhCT`, which in turn forces the tear-off to exist, and stores the
        ''' result. A second read returns that stored object without touching `TearOff`.
        ''' </summary>
        Private _NumCapRH_CapRhCT_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property NumCapRH_CapRhCT() As Talledex.UAU.DAL.WhereParameter 
            Get
                ' The cache is tested against `Nothing`. If the tear-off ever returned `Nothing`,
                ' the field would stay empty and the next read would ask the tear-off again.
                If _NumCapRH_CapRhCT_W Is Nothing Then
                    _NumCapRH_CapRhCT_W = TearOff.NumCapRH_CapRhCT
                End If
                Return _NumCapRH_CapRhCT_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern as above; a condition set through this object on one read is still
        ''' present on later reads, because the same instance comes back.
        ''' </summary>
        Private _TpAdmissao_CapRhCT_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property TpAdmissao_CapRhCT() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _TpAdmissao_CapRhCT_W Is Nothing Then
                    _TpAdmissao_CapRhCT_W = TearOff.TpAdmissao_CapRhCT
                End If
                Return _TpAdmissao_CapRhCT_W
            End Get
        End Property

        Private _IndAdmissao_CapRhCT_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property IndAdmissao_CapRhCT() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _IndAdmissao_CapRhCT_W Is Nothing Then
                    _IndAdmissao_CapRhCT_W = TearOff.IndAdmissao_CapRhCT
                End If
                Return _IndAdmissao_CapRhCT_W
            End Get
        End Property

        Private _NatAtividade_CapRhCT_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property NatAtividade_CapRhCT() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _NatAtividade_CapRhCT_W Is Nothing Then
                    _NatAtividade_CapRhCT_W = TearOff.NatAtividade_CapRhCT
                End If
                Return _NatAtividade_CapRhCT_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching pattern; the property hands out the parameter object and leaves value types
        ''' and operators to `WhereParameter` itself.
        ''' </summary>
        Private _DtTerminoContrato_CapRhCT_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property DtTerminoContrato_CapRhCT() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _DtTerminoContrato_CapRhCT_W Is Nothing Then
                    _DtTerminoContrato_CapRhCT_W = TearOff.DtTerminoContrato_CapRhCT
                End If
                Return _DtTerminoContrato_CapRhCT_W
            End Get
        End Property

        Private _TrabTemporario_CapRhCT_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property TrabTemporario_CapRhCT() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _TrabTemporario_CapRhCT_W Is Nothing Then
                    _TrabTemporario_CapRhCT_W = TearOff.TrabTemporario_CapRhCT
                End If
                Return _TrabTemporario_CapRhCT_W
            End Get
        End Property

        Private _MotivoContratacao_CapRhCT_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property MotivoContratacao_CapRhCT() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _MotivoContratacao_CapRhCT_W Is Nothing Then
                    _MotivoContratacao_CapRhCT_W = TearOff.MotivoContratacao_CapRhCT
                End If
                Return _MotivoContratacao_CapRhCT_W
            End Get
        End Property

        Private _CpfSubstituido_CapRhCT_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property CpfSubstituido_CapRhCT() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _CpfSubstituido_CapRhCT_W Is Nothing Then
                    _CpfSubstituido_CapRhCT_W = TearOff.CpfSubstituido_CapRhCT
                End If
                Return _CpfSubstituido_CapRhCT_W
            End Get
        End Property

        ''' <summary>
        ''' Because the cached object is shared, any code holding a reference from an earlier read
        ''' sees changes made through later reads of this property.
        ''' </summary>
        Private _UsrAlt_CapRhCT_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property UsrAlt_CapRhCT() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _UsrAlt_CapRhCT_W Is Nothing Then
                    _UsrAlt_CapRhCT_W = TearOff.UsrAlt_CapRhCT
                End If
                Return _UsrAlt_CapRhCT_W
            End Get
        End Property

        Private _DataAlt_CapRhCT_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property DataAlt_CapRhCT() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _DataAlt_CapRhCT_W Is Nothing Then
                    _DataAlt_CapRhCT_W = TearOff.DataAlt_CapRhCT
                End If
                Return _DataAlt_CapRhCT_W
            End Get
        End Property

        Private _TipoRegPrev_CapRhCT_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property TipoRegPrev_CapRhCT() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _TipoRegPrev_CapRhCT_W Is Nothing Then
                    _TipoRegPrev_CapRhCT_W = TearOff.TipoRegPrev_CapRhCT
                End If
                Return _TipoRegPrev_CapRhCT_W
            End Get
        End Property

        Private _TipoRegTrab_CapRhCT_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property TipoRegTrab_CapRhCT() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _TipoRegTrab_CapRhCT_W Is Nothing Then
                    _TipoRegTrab_CapRhCT_W = TearOff.TipoRegTrab_CapRhCT
                End If
                Return _TipoRegTrab_CapRhCT_W
            End Get
        End Property

        ''' <summary>
        ''' Each property touches only its own cache field, so reading one column's parameter never
        ''' creates parameters for the other columns.
        ''' </summary>
        Private _CotaDeficiencia_CapRhCT_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property CotaDeficiencia_CapRhCT() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _CotaDeficiencia_CapRhCT_W Is Nothing Then
                    _CotaDeficiencia_CapRhCT_W = TearOff.CotaDeficiencia_CapRhCT
                End If
                Return _CotaDeficiencia_CapRhCT_W
            End Get
        End Property

        Private _JustificativaContratacao_CapRhCT_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property JustificativaContratacao_CapRhCT() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _JustificativaContratacao_CapRhCT_W Is Nothing Then
                    _JustificativaContratacao_CapRhCT_W = TearOff.JustificativaContratacao_CapRhCT
                End If
                Return _JustificativaContratacao_CapRhCT_W
            End Get
        End Property

        Private _DescSalarioVariavel_CapRhCT_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property DescSalarioVariavel_CapRhCT() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _DescSalarioVariavel_CapRhCT_W Is Nothing Then
                    _DescSalarioVariavel_CapRhCT_W = TearOff.DescSalarioVariavel_CapRhCT
                End If
                Return _DescSalarioVariavel_CapRhCT_W
            End Get
        End Property

        Private _EmpEduc_CapRhCT_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property EmpEduc_CapRhCT() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _EmpEduc_CapRhCT_W Is Nothing Then
                    _EmpEduc_CapRhCT_W = TearOff.EmpEduc_CapRhCT
                End If
                Return _EmpEduc_CapRhCT_W
            End Get
        End Property

        Private _NumEntEduc_CapRhCT_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property NumEntEduc_CapRhCT() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _NumEntEduc_CapRhCT_W Is Nothing Then
                    _NumEntEduc_CapRhCT_W = TearOff.NumEntEduc_CapRhCT
                End If
                Return _NumEntEduc_CapRhCT_W
            End Get
        End Property

        Private _MtvDesligTSV_CapRhCT_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property MtvDesligTSV_CapRhCT() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _MtvDesligTSV_CapRhCT_W Is Nothing Then
                    _MtvDesligTSV_CapRhCT_W = TearOff.MtvDesligTSV_CapRhCT
                End If
                Return _MtvDesligTSV_CapRhCT_W
            End Get
        End Property

        ''' <summary>
        ''' This is the last column in this block to have a public caching property; it follows the
        ''' same rule of one tear-off read and then the cached object.
        ''' </summary>
        Private _ClauAsseg_CapRhCT_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property ClauAsseg_CapRhCT() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _ClauAsseg_CapRhCT_W Is Nothing Then
                    _ClauAsseg_CapRhCT_W = TearOff.ClauAsseg_CapRhCT
                End If
                Return _ClauAsseg_CapRhCT_W
            End Get
        End Property

        ''' <summary>
        ''' These backing fields follow the same naming as the caches above and start as `Nothing`;
        ''' none of them is assigned anywhere in this part of the class.
        ''' </summary>
        Private _TmpParc_CapRhCT_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _JustificativaProrrogacao_CapRhCT_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ObjetoDeterminante_CapRhCT_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NrProcTrab_CapRhCT_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _MatriculaTSVE_CapRhCT_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodPesEntQualificadora_CapRhCT_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodPesEstAtivPratica_CapRhCT_W As Talledex.UAU.DAL.WhereParameter = Nothing
    
    End Class
#End Region	

End Class
