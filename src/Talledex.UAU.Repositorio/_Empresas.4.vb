' Extends the `_Empresas` entity with query-building helpers for its company columns. The nested
' `WhereClause` gives out one `WhereParameter` per column. Each getter asks a shared
' `TearOffWhereParameter` for its parameter the first time it is read and caches it, so later
' reads return the same object. `ColumnNames` holds the column names as string constants.
' `MyFields` keeps one `UAUADODB.Field` reference for each of the same 37 columns.
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Partial Public MustInherit Class _Empresas
	Inherits SqlClientEntity

#Region "Where Clause"
    <ComVisible(False)>
    Partial Public Class WhereClause

        ''' <summary>
        ''' Only stores the owning entity. No parameters are built here, so a new clause starts with
        ''' every cached parameter and the tear-off set to Nothing.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Creates the tear-off on first read and passes `Me`, so it is bound to this clause. Every
        ''' column property below gets its parameter from this one instance, which means all
        ''' parameters of a clause share one tear-off.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' On first read this asks the tear-off for the `Codigo_emp` parameter and stores it in
        ''' `_Codigo_emp_W`. After that the stored object is returned, so whatever a caller sets on
        ''' it stays in place across later reads. For example, `Codigo_emp` read twice gives the
        ''' same reference.
        ''' </summary>
        Public ReadOnly Property Codigo_emp() As WhereParameter
            Get
                If _Codigo_emp_W Is Nothing Then
                    _Codigo_emp_W = TearOff.Codigo_emp
                End If
                Return _Codigo_emp_W
            End Get
        End Property

        ''' <summary>
        ''' Same cache-on-first-read pattern as `Codigo_emp`. Nothing is fetched from the tear-off
        ''' until this property is read.
        ''' </summary>
        Public ReadOnly Property Desc_emp() As WhereParameter
            Get
                If _Desc_emp_W Is Nothing Then
                    _Desc_emp_W = TearOff.Desc_emp
                End If
                Return _Desc_emp_W
            End Get
        End Property

        ''' <summary>
        ''' The cache check uses `Is Nothing`, so a parameter is fetched from the tear-off at most
        ''' once per clause and then reused.
        ''' </summary>
        Public ReadOnly Property CGC_emp() As WhereParameter
            Get
                If _CGC_emp_W Is Nothing Then
                    _CGC_emp_W = TearOff.CGC_emp
                End If
                Return _CGC_emp_W
            End Get
        End Property

        Public ReadOnly Property IE_emp() As WhereParameter
            Get
                If _IE_emp_W Is Nothing Then
                    _IE_emp_W = TearOff.IE_emp
                End If
                Return _IE_emp_W
            End Get
        End Property

        ''' <summary>
        ''' Each column property stores its parameter in its own backing field. Clearing one field
        ''' would make only that property fetch again from the tear-off.
        ''' </summary>
        Public ReadOnly Property Endereco_emp() As WhereParameter
            Get
                If _Endereco_emp_W Is Nothing Then
                    _Endereco_emp_W = TearOff.Endereco_emp
                End If
                Return _Endereco_emp_W
            End Get
        End Property

        Public ReadOnly Property Setor_emp() As WhereParameter
            Get
                If _Setor_emp_W Is Nothing Then
                    _Setor_emp_W = TearOff.Setor_emp
                End If
                Return _Setor_emp_W
            End Get
        End Property

        Public ReadOnly Property Cidade_emp() As WhereParameter
            Get
                If _Cidade_emp_W Is Nothing Then
                    _Cidade_emp_W = TearOff.Cidade_emp
                End If
                Return _Cidade_emp_W
            End Get
        End Property

        ''' <summary>
        ''' The tear-off is reached through the `TearOff` property rather than `_tearOff`. That way
        ''' reading this property first still creates the tear-off before asking it for `UF_emp`.
        ''' </summary>
        Public ReadOnly Property UF_emp() As WhereParameter
            Get
                If _UF_emp_W Is Nothing Then
                    _UF_emp_W = TearOff.UF_emp
                End If
                Return _UF_emp_W
            End Get
        End Property

        Public ReadOnly Property CEP_emp() As WhereParameter
            Get
                If _CEP_emp_W Is Nothing Then
                    _CEP_emp_W = TearOff.CEP_emp
                End If
                Return _CEP_emp_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern. Two separate `WhereClause` instances each keep their own cached
        ''' parameters and their own tear-off.
        ''' </summary>
        Public ReadOnly Property Fone_emp() As WhereParameter
            Get
                If _Fone_emp_W Is Nothing Then
                    _Fone_emp_W = TearOff.Fone_emp
                End If
                Return _Fone_emp_W
            End Get
        End Property

        Public ReadOnly Property Fax_emp() As WhereParameter
            Get
                If _Fax_emp_W Is Nothing Then
                    _Fax_emp_W = TearOff.Fax_emp
                End If
                Return _Fax_emp_W
            End Get
        End Property

		''' <summary>
		''' One backing field for each of the 37 names in `ColumnNames`, in the same order. Nothing
		''' is the marker the getters test for "not fetched yet", so these must start as Nothing for
		''' the first read to reach the tear-off.
		''' </summary>
		Private _Codigo_emp_W As WhereParameter = Nothing
		Private _Desc_emp_W As WhereParameter = Nothing
		Private _CGC_emp_W As WhereParameter = Nothing
		Private _IE_emp_W As WhereParameter = Nothing
		Private _Endereco_emp_W As WhereParameter = Nothing
		Private _Setor_emp_W As WhereParameter = Nothing
		Private _Cidade_emp_W As WhereParameter = Nothing
		Private _UF_emp_W As WhereParameter = Nothing
		Private _CEP_emp_W As WhereParameter = Nothing
		Private _Fone_emp_W As WhereParameter = Nothing
		Private _Fax_emp_W As WhereParameter = Nothing
		Private _RedIcms_emp_W As WhereParameter = Nothing
		Private _IpiIsenta_emp_W As WhereParameter = Nothing
		Private _AtInat_emp_W As WhereParameter = Nothing
		Private _CodEmPresaNet_emp_W As WhereParameter = Nothing
		Private _Anexos_Emp_W As WhereParameter = Nothing
		Private _InscrMunic_emp_W As WhereParameter = Nothing
		Private _EmpresaFolha_emp_W As WhereParameter = Nothing
		Private _NumCid_emp_W As WhereParameter = Nothing
		Private _Email_emp_W As WhereParameter = Nothing
		Private _TipoInsc_emp_W As WhereParameter = Nothing
		Private _NumEnd_emp_W As WhereParameter = Nothing
		Private _OptSimples_emp_W As WhereParameter = Nothing
		Private _QtdeSocio_Emp_W As WhereParameter = Nothing
		Private _DDDFone_Emp_W As WhereParameter = Nothing
		Private _DDDFax_Emp_W As WhereParameter = Nothing
		Private _IncetivadorCultural_emp_W As WhereParameter = Nothing
		Private _CodIdxCorrPat_Emp_W As WhereParameter = Nothing
		Private _CodIdxIndPat_Emp_W As WhereParameter = Nothing
		Private _DataSimples_emp_W As WhereParameter = Nothing
		Private _InsNIRE_emp_W As WhereParameter = Nothing
		Private _InsSuframa_emp_W As WhereParameter = Nothing
		Private _NumBrr_emp_W As WhereParameter = Nothing
		Private _NumLogr_emp_W As WhereParameter = Nothing
		Private _CodPesEmpresa_emp_W As WhereParameter = Nothing
		Private _CodGrupo_emp_W As WhereParameter = Nothing
		Private _NomeFantasia_emp_W As WhereParameter = Nothing

		''' <summary>
		''' The entity passed to the constructor, kept for the lifetime of the clause.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Stays Nothing until `TearOff` is first read. After that it is fixed for this clause.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

    End Class

#End Region	' WhereClause

#Region "SqlAccessElement"

	Partial Public Class EmpresasColumnNames
	End Class

	''' <summary>
	''' `ComVisible(False)` keeps these constants out of the COM-exposed surface.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames
		''' <summary>
		''' Each constant's value is exactly its member name, for example `Codigo_emp` holds
		''' "Codigo_emp". Callers can therefore name a column through a compile-checked constant
		''' instead of a repeated literal. If a database column is renamed, the string value must
		''' change to match.
		''' </summary>
		Public Const Codigo_emp As String = "Codigo_emp"
		Public Const Desc_emp As String = "Desc_emp"
		Public Const CGC_emp As String = "CGC_emp"
		Public Const IE_emp As String = "IE_emp"
		Public Const Endereco_emp As String = "Endereco_emp"
		Public Const Setor_emp As String = "Setor_emp"
		Public Const Cidade_emp As String = "Cidade_emp"
		Public Const UF_emp As String = "UF_emp"
		Public Const CEP_emp As String = "CEP_emp"
		Public Const Fone_emp As String = "Fone_emp"
		Public Const Fax_emp As String = "Fax_emp"
		''' <summary>
		''' The casing differs between columns (`_emp` here, `_Emp` on some names below). The
		''' constants keep each spelling as written, so comparisons done elsewhere that are
		''' case-sensitive depend on these exact values.
		''' </summary>
		Public Const RedIcms_emp As String = "RedIcms_emp"
		Public Const IpiIsenta_emp As String = "IpiIsenta_emp"
		Public Const AtInat_emp As String = "AtInat_emp"
		Public Const CodEmPresaNet_emp As String = "CodEmPresaNet_emp"
		Public Const Anexos_Emp As String = "Anexos_Emp"
		Public Const InscrMunic_emp As String = "InscrMunic_emp"
		Public Const EmpresaFolha_emp As String = "EmpresaFolha_emp"
		Public Const NumCid_emp As String = "NumCid_emp"
		Public Const Email_emp As String = "Email_emp"
		Public Const TipoInsc_emp As String = "TipoInsc_emp"
		Public Const NumEnd_emp As String = "NumEnd_emp"
		Public Const OptSimples_emp As String = "OptSimples_emp"
		Public Const QtdeSocio_Emp As String = "QtdeSocio_Emp"
		Public Const DDDFone_Emp As String = "DDDFone_Emp"
		Public Const DDDFax_Emp As String = "DDDFax_Emp"
		Public Const IncetivadorCultural_emp As String = "IncetivadorCultural_emp"
		Public Const CodIdxCorrPat_Emp As String = "CodIdxCorrPat_Emp"
		Public Const CodIdxIndPat_Emp As String = "CodIdxIndPat_Emp"
		''' <summary>
		''' Follows the same rule as the other constants: the value repeats the member name
		''' character for character.
		''' </summary>
		Public Const DataSimples_emp As String = "DataSimples_emp"
		Public Const InsNIRE_emp As String = "InsNIRE_emp"
		Public Const InsSuframa_emp As String = "InsSuframa_emp"
		Public Const NumBrr_emp As String = "NumBrr_emp"
		Public Const NumLogr_emp As String = "NumLogr_emp"
		Public Const CodPesEmpresa_emp As String = "CodPesEmpresa_emp"
		Public Const CodGrupo_emp As String = "CodGrupo_emp"
		''' <summary>
		''' Last of the 37 column names. The backing fields above and the properties in `MyFields`
		''' list the same columns in the same order.
		''' </summary>
		Public Const NomeFantasia_emp As String = "NomeFantasia_emp"
	End Class

#End Region	' EmpresasColumnNames

	''' <summary>
	''' Private holder for one `UAUADODB.Field` per column. Its auto-properties start as Nothing and
	''' are set by other members of `_Empresas`. Because the class is private, no code outside
	''' `_Empresas` can reach these field references.
	''' </summary>
	Private Class MyFields
		''' <summary>
		''' Property names match the `ColumnNames` constants one to one, so a column's name and its
		''' field reference can be paired by name.
		''' </summary>
		Public Property Codigo_emp As UAUADODB.Field
		Public Property Desc_emp As UAUADODB.Field
		Public Property CGC_emp As UAUADODB.Field
		Public Property IE_emp As UAUADODB.Field
		Public Property Endereco_emp As UAUADODB.Field
		Public Property Setor_emp As UAUADODB.Field
		Public Property Cidade_emp As UAUADODB.Field
		Public Property UF_emp As UAUADODB.Field
		Public Property CEP_emp As UAUADODB.Field
		Public Property Fone_emp As UAUADODB.Field
		Public Property Fax_emp As UAUADODB.Field
		Public Property RedIcms_emp As UAUADODB.Field
		Public Property IpiIsenta_emp As UAUADODB.Field
		Public Property AtInat_emp As UAUADODB.Field
		Public Property CodEmPresaNet_emp As UAUADODB.Field
		Public Property Anexos_Emp As UAUADODB.Field
		Public Property InscrMunic_emp As UAUADODB.Field
		Public Property EmpresaFolha_emp As UAUADODB.Field
		Public Property NumCid_emp As UAUADODB.Field
		Public Property Email_emp As UAUADODB.Field
		Public Property TipoInsc_emp As UAUADODB.Field
		Public Property NumEnd_emp As UAUADODB.Field
		Public Property OptSimples_emp As UAUADODB.Field
		Public Property QtdeSocio_Emp As UAUADODB.Field
		Public Property DDDFone_Emp As UAUADODB.Field
		Public Property DDDFax_Emp As UAUADODB.Field
		Public Property IncetivadorCultural_emp As UAUADODB.Field
		Public Property CodIdxCorrPat_Emp As UAUADODB.Field
		Public Property CodIdxIndPat_Emp As UAUADODB.Field
		''' <summary>
		''' Like every other entry here, this holds a field object rather than a converted value.
		''' Reading the value means going through the field.
		''' </summary>
		Public Property DataSimples_emp As UAUADODB.Field
		Public Property InsNIRE_emp As UAUADODB.Field
		Public Property InsSuframa_emp As UAUADODB.Field
		Public Property NumBrr_emp As UAUADODB.Field
		Public Property NumLogr_emp As UAUADODB.Field
		Public Property CodPesEmpresa_emp As UAUADODB.Field
		Public Property CodGrupo_emp As UAUADODB.Field
		''' <summary>
		''' Final field reference, matching `NomeFantasia_emp` in `ColumnNames`, which keeps the two
		''' lists the same length.
		''' </summary>
		Public Property NomeFantasia_emp As UAUADODB.Field
	End Class

End Class
