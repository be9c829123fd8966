' Declares the column vocabulary for an entity derived from SqlClientEntity, where every column
' identifier ends in _nftp. Each column appears as a string constant in ColumnNames and as a
' UAUADODB.Field slot in MyFields, and two columns also appear as instance properties that return
' the same text. WhereClause builds filter parameters for the entity it is given. Its TearOff
' property creates one TearOffWhereParameter on first use and keeps it, and each column property
' asks that tear-off for its WhereParameter once and caches the result in a matching _W field.
' Because of this caching, repeated reads of a column property return the same WhereParameter
' object, so settings made on it persist for the life of the WhereClause.
Imports System
Imports System.Data
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Imports UAUADODB

Partial Public MustInherit Class _NotaFiscalTotalProduto
    Inherits SqlClientEntity

    Partial Public Class NotaFiscalTotalProdutoColumnNames

        ''' <summary>
        ''' Returns the same literal as the constant ColumnNames.ValIBSUF_nftp, which gives callers
        ''' the name through an instance member instead of a Const.
        ''' </summary>
        Public ReadOnly Property ValIBSUF_nftp() As String
            Get
                Return "ValIBSUF_nftp"
            End Get
        End Property

        ''' <summary>
        ''' Same pattern as ValIBSUF_nftp, and its text matches ColumnNames.ValIBSUF_nftp's
        ''' neighbour ValIBSMunicipio_nftp exactly.
        ''' </summary>
        Public ReadOnly Property ValIBSMunicipio_nftp() As String
            Get
                Return "ValIBSMunicipio_nftp"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' ComVisible(False) keeps ColumnNames out of COM clients. Because the members are Const, their
    ''' text is compiled into each caller, so a changed value reaches callers only when they are
    ''' rebuilt.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' Each constant's text equals its identifier and must match the database column spelling
        ''' exactly. Renaming the identifier alone does not change the column the text refers to.
        ''' </summary>
        Public Const Empresa_nftp As String = "Empresa_nftp"
        Public Const NumNf_nftp As String = "NumNf_nftp"
        Public Const ValTotProd_nftp As String = "ValTotProd_nftp"
        Public Const ValBaseIcms_nftp As String = "ValBaseIcms_nftp"
        Public Const ValIcms_nftp As String = "ValIcms_nftp"
        Public Const ValBaseIcmsSub_nftp As String = "ValBaseIcmsSub_nftp"
        Public Const ValIcmsSub_nftp As String = "ValIcmsSub_nftp"
        Public Const ValFrete_nftp As String = "ValFrete_nftp"
        Public Const ValSeguro_nftp As String = "ValSeguro_nftp"
        Public Const ValDespAcess_nftp As String = "ValDespAcess_nftp"
        Public Const ValIpi_nftp As String = "ValIpi_nftp"
        Public Const SomaTotNFIcmsSub_nftp As String = "SomaTotNFIcmsSub_nftp"
        Public Const IncideIcmsFrete_nftp As String = "IncideIcmsFrete_nftp"
        Public Const SomaTotNfFrete_nftp As String = "SomaTotNfFrete_nftp"
        Public Const IncideIcmsSeguro_nftp As String = "IncideIcmsSeguro_nftp"
        Public Const SomaTotNfSeguro_nftp As String = "SomaTotNfSeguro_nftp"
        Public Const IncideIcmsDespAcess_nftp As String = "IncideIcmsDespAcess_nftp"
        Public Const SomaTotNfDespAcess_nftp As String = "SomaTotNfDespAcess_nftp"
        Public Const ValDesconto_nftp As String = "ValDesconto_nftp"
        Public Const ValBaseIPI_nftp As String = "ValBaseIPI_nftp"
        Public Const ValBasePisDebito_nftp As String = "ValBasePisDebito_nftp"
        Public Const ValPisDebito_nftp As String = "ValPisDebito_nftp"
        Public Const ValBaseCofinsDebito_nftp As String = "ValBaseCofinsDebito_nftp"
        Public Const ValCofinsDebito_nftp As String = "ValCofinsDebito_nftp"
        Public Const IncideIPIFrete_nftp As String = "IncideIPIFrete_nftp"
        Public Const IncideIPISeguro_nftp As String = "IncideIPISeguro_nftp"
        Public Const IncideIPIDespAcess_nftp As String = "IncideIPIDespAcess_nftp"
        Public Const IncideIPIDesconto_nftp As String = "IncideIPIDesconto_nftp"
        Public Const ValICMSUFDest_nftp As String = "ValICMSUFDest_nftp"
        Public Const ValICMSDiferido_nftp As String = "ValICMSDiferido_nftp"
        ''' <summary>
        ''' The spelling here matches the MyFields property and the WhereClause backing field of the
        ''' same name. Change all three together, or lookups by this name will stop lining up.
        ''' </summary>
        Public Const ValCMSDesonerado_nftp As String = "ValCMSDesonerado_nftp"
        Public Const ValBaseCBSIBS_nftp As String = "ValBaseCBSIBS_nftp"
        Public Const ValCBS_nftp As String = "ValCBS_nftp"
        Public Const ValIBSUF_nftp As String = "ValIBSUF_nftp"
        Public Const ValIBSMunicipio_nftp As String = "ValIBSMunicipio_nftp"

    End Class

    ''' <summary>
    ''' Holds one UAUADODB.Field per column, in the same set and order as ColumnNames. The
    ''' properties are auto-implemented, so each one is Nothing until something assigns it. The
    ''' class is private, so it is reachable only from inside this class.
    ''' </summary>
    Private Class MyFields
        Public Property Empresa_nftp() As UAUADODB.Field
        Public Property NumNf_nftp() As UAUADODB.Field
        Public Property ValTotProd_nftp() As UAUADODB.Field
        Public Property ValBaseIcms_nftp() As UAUADODB.Field
        Public Property ValIcms_nftp() As UAUADODB.Field
        Public Property ValBaseIcmsSub_nftp() As UAUADODB.Field
        Public Property ValIcmsSub_nftp() As UAUADODB.Field
        Public Property ValFrete_nftp() As UAUADODB.Field
        Public Property ValSeguro_nftp() As UAUADODB.Field
        Public Property ValDespAcess_nftp() As UAUADODB.Field
        Public Property ValIpi_nftp() As UAUADODB.Field
        Public Property SomaTotNFIcmsSub_nftp() As UAUADODB.Field
        Public Property IncideIcmsFrete_nftp() As UAUADODB.Field
        Public Property SomaTotNfFrete_nftp() As UAUADODB.Field
        Public Property IncideIcmsSeguro_nftp() As UAUADODB.Field
        Public Property SomaTotNfSeguro_nftp() As UAUADODB.Field
        Public Property IncideIcmsDespAcess_nftp() As UAUADODB.Field
        Public Property SomaTotNfDespAcess_nftp() As UAUADODB.Field
        Public Property ValDesconto_nftp() As UAUADODB.Field
        Public Property ValBaseIPI_nftp() As UAUADODB.Field
        Public Property ValBasePisDebito_nftp() As UAUADODB.Field
        Public Property ValPisDebito_nftp() As UAUADODB.Field
        Public Property ValBaseCofinsDebito_nftp() As UAUADODB.Field
        Public Property ValCofinsDebito_nftp() As UAUADODB.Field
        Public Property IncideIPIFrete_nftp() As UAUADODB.Field
        Public Property IncideIPISeguro_nftp() As UAUADODB.Field
        Public Property IncideIPIDespAcess_nftp() As UAUADODB.Field
        Public Property IncideIPIDesconto_nftp() As UAUADODB.Field
        Public Property ValICMSUFDest_nftp() As UAUADODB.Field
        Public Property ValICMSDiferido_nftp() As UAUADODB.Field
        Public Property ValCMSDesonerado_nftp() As UAUADODB.Field
        Public Property ValBaseCBSIBS_nftp() As UAUADODB.Field
        Public Property ValCBS_nftp() As UAUADODB.Field
        Public Property ValIBSUF_nftp() As UAUADODB.Field
        Public Property ValIBSMunicipio_nftp() As UAUADODB.Field

    End Class


    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class WhereClause
        ''' <summary>
        ''' Only stores the entity, with no check for Nothing. The entity is held in _entity for the
        ''' clause's lifetime.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Lazily creates a single tear-off and passes Me to it, so the tear-off can refer back to
        ''' this clause. Every column property goes through this getter, so reading any column
        ''' property also creates the tear-off if it does not exist yet.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' On the first read, asks TearOff.Empresa_nftp for a parameter and caches it in
        ''' _Empresa_nftp_W. For example, reading this property twice makes only one call to the
        ''' tear-off, and both reads return the same object.
        ''' </summary>
        Public ReadOnly Property Empresa_nftp() As WhereParameter
            Get
                If _Empresa_nftp_W Is Nothing Then
                    _Empresa_nftp_W = TearOff.Empresa_nftp
                End If
                Return _Empresa_nftp_W
            End Get
        End Property

        ''' <summary>
        ''' Follows the same caching pattern as Empresa_nftp, using _NumNf_nftp_W as the cache.
        ''' </summary>
        Public ReadOnly Property NumNf_nftp() As WhereParameter
            Get
                If _NumNf_nftp_W Is Nothing Then
                    _NumNf_nftp_W = TearOff.NumNf_nftp
                End If
                Return _NumNf_nftp_W
            End Get
        End Property

        ''' <summary>
        ''' There is one cache slot per column. Nothing means that column's parameter has not been
        ''' requested yet, and it becomes non-Nothing once the matching property fetches it from the
        ''' tear-off.
        ''' </summary>
        Private _Empresa_nftp_W As WhereParameter = Nothing
        Private _NumNf_nftp_W As WhereParameter = Nothing
        Private _ValTotProd_nftp_W As WhereParameter = Nothing
        Private _ValBaseIcms_nftp_W As WhereParameter = Nothing
        Private _ValIcms_nftp_W As WhereParameter = Nothing
        Private _ValBaseIcmsSub_nftp_W As WhereParameter = Nothing
        Private _ValIcmsSub_nftp_W As WhereParameter = Nothing
        Private _ValFrete_nftp_W As WhereParameter = Nothing
        Private _ValSeguro_nftp_W As WhereParameter = Nothing
        Private _ValDespAcess_nftp_W As WhereParameter = Nothing
        Private _ValIpi_nftp_W As WhereParameter = Nothing
        Private _SomaTotNFIcmsSub_nftp_W As WhereParameter = Nothing
        Private _IncideIcmsFrete_nftp_W As WhereParameter = Nothing
        Private _SomaTotNfFrete_nftp_W As WhereParameter = Nothing
        Private _IncideIcmsSeguro_nftp_W As WhereParameter = Nothing
        Private _SomaTotNfSeguro_nftp_W As WhereParameter = Nothing
        Private _IncideIcmsDespAcess_nftp_W As WhereParameter = Nothing
        Private _SomaTotNfDespAcess_nftp_W As WhereParameter = Nothing
        Private _ValDesconto_nftp_W As WhereParameter = Nothing
        Private _ValBaseIPI_nftp_W As WhereParameter = Nothing
        Private _ValBasePisDebito_nftp_W As WhereParameter = Nothing
        Private _ValPisDebito_nftp_W As WhereParameter = Nothing
        Private _ValBaseCofinsDebito_nftp_W As WhereParameter = Nothing
        Private _ValCofinsDebito_nftp_W As WhereParameter = Nothing
        Private _IncideIPIFrete_nftp_W As WhereParameter = Nothing
        Private _IncideIPISeguro_nftp_W As WhereParameter = Nothing
        Private _IncideIPIDespAcess_nftp_W As WhereParameter = Nothing
        Private _IncideIPIDesconto_nftp_W As WhereParameter = Nothing
        Private _ValICMSUFDest_nftp_W As WhereParameter = Nothing
        Private _ValICMSDiferido_nftp_W As WhereParameter = Nothing
        Private _ValCMSDesonerado_nftp_W As WhereParameter = Nothing
        Private _ValBaseCBSIBS_nftp_W As WhereParameter = Nothing
        Private _ValCBS_nftp_W As WhereParameter = Nothing
        Private _ValIBSUF_nftp_W As WhereParameter = Nothing
        Private _ValIBSMunicipio_nftp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Set only by the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Stays Nothing until TearOff is first read, and after that always refers to the same
        ''' instance.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class

End Class
