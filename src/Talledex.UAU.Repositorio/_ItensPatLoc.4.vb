' Describes one table's columns in three matching ways inside the abstract partial class
' _ItensPatLoc, which derives from SqlClientEntity. ColumnNames holds a string constant per
' column, and MyFields keeps one UAUADODB.Field reference per column for code inside the class.
' WhereClause hands out one WhereParameter per column, built lazily. A column read on a
' WhereClause first checks that column's cache. On a miss it reads TearOff, which builds a single
' TearOffWhereParameter from the clause, then takes the column's condition from it and stores it.
' The clause has to be constructed with an entity before any column property is read; the tear-off
' and each condition appear only on first use.
Imports System.Data
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ItensPatLoc
    Inherits SqlClientEntity

    Partial Public Class ItensPatLocColumnNames
    End Class

#Region "ItensPatLogColumnNames"

    ''' <summary>
    ''' ComVisible(False) keeps this nested class out of COM type export.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

#Region "Public Constants"
        ''' <summary>
        ''' Each value is the column name spelled exactly like the constant's own name. Renaming
        ''' a value changes the string used to address that column, so it must keep matching the
        ''' table's column name.
        ''' </summary>
        Public Const EmpLoc_ItensLoc As String = "EmpLoc_ItensLoc"
        ''' <summary>
        ''' The constants run in the same order as the fields in MyFields and the cache fields in
        ''' WhereClause. Nothing in the code ties the three lists together, so a column added or
        ''' renamed here has to be mirrored by hand in both other places.
        ''' </summary>
        Public Const ObraLoc_ItensLoc As String = "ObraLoc_ItensLoc"
        Public Const CodLoc_ItensLoc As String = "CodLoc_ItensLoc"
        ''' <summary>
        ''' Const strings are compiled into every caller that reads them. A changed value therefore
        ''' reaches code in another assembly only after that assembly is rebuilt.
        ''' </summary>
        Public Const NumPat_ItensLoc As String = "NumPat_ItensLoc"
        Public Const CodIns_ItensLoc As String = "CodIns_ItensLoc"
        Public Const NumSolic_ItensLoc As String = "NumSolic_ItensLoc"
        Public Const PrecoLoc_ItensLoc As String = "PrecoLoc_ItensLoc"
        ''' <summary>
        ''' Only the column's name is held here. Nothing in this class records its SQL type, size or
        ''' nullability, so those have to be checked against the table itself before a value is
        ''' written.
        ''' </summary>
        Public Const DataIni_ItensLoc As String = "DataIni_ItensLoc"
        Public Const DataFim_ItensLoc As String = "DataFim_ItensLoc"
        Public Const Status_ItensLoc As String = "Status_ItensLoc"
        Public Const UsrAlt_ItensLoc As String = "UsrAlt_ItensLoc"
        Public Const DataAlt_ItensLoc As String = "DataAlt_ItensLoc"
        Public Const UsrEntr_ItensLoc As String = "UsrEntr_ItensLoc"
        Public Const UsrDev_ItensLoc As String = "UsrDev_ItensLoc"
        ''' <summary>
        ''' Two columns can share a prefix, as DataEntr_ItensLoc and DataReceb_ItensLoc do, but
        ''' every constant here is a separate whole name. A lookup has to use the full string, not a
        ''' prefix match.
        ''' </summary>
        Public Const DataEntr_ItensLoc As String = "DataEntr_ItensLoc"
        Public Const DataDev_ItensLoc As String = "DataDev_ItensLoc"
        Public Const Obs_ItensLoc As String = "Obs_ItensLoc"
        Public Const Anexos_ItensLoc As String = "Anexos_ItensLoc"
        Public Const UsrReceb_ItensLoc As String = "UsrReceb_ItensLoc"
        Public Const DataReceb_ItensLoc As String = "DataReceb_ItensLoc"
        Public Const DataCadReceb_ItensLoc As String = "DataCadReceb_ItensLoc"
        Public Const ObsReceb_ItensLoc As String = "ObsReceb_ItensLoc"
        Public Const ObsDev_ItensLoc As String = "ObsDev_ItensLoc"
        Public Const CodRespEq_ItensLoc As String = "CodRespEq_ItensLoc"
        Public Const DataRespEq_ItensLoc As String = "DataRespEq_ItensLoc"
        Public Const CodLocArm_ItensLoc As String = "CodLocArm_ItensLoc"
        ''' <summary>
        ''' QtdeTempoLoc_ItensLoc is the last name before the one column whose ending differs. Code
        ''' that builds names by appending _ItensLoc to a stem would work up to here and fail on the
        ''' next constant.
        ''' </summary>
        Public Const QtdeTempoLoc_ItensLoc As String = "QtdeTempoLoc_ItensLoc"
        ''' <summary>
        ''' This value ends in _Pat rather than _ItensLoc and is used exactly as written. Code
        ''' that addresses this column must not assume the _ItensLoc suffix the other columns
        ''' share.
        ''' </summary>
        Public Const PrecoLocImprodutivo_Pat As String = "PrecoLocImprodutivo_Pat"
        ''' <summary>
        ''' The three columns after PrecoLocImprodutivo_Pat go back to the _ItensLoc ending. A
        ''' suffix-based rule would therefore match these three and skip only the single _Pat
        ''' column.
        ''' </summary>
        Public Const ValorAcresc_ItensLoc As String = "ValorAcresc_ItensLoc"
        Public Const ValorDesc_ItensLoc As String = "ValorDesc_ItensLoc"
        Public Const ValorTotal_ItensLoc As String = "ValorTotal_ItensLoc"

#End Region

    End Class

#End Region

#Region "MyFields"

    ''' <summary>
    ''' This is a private holder for one UAUADODB.Field per column, listed in the same order as
    ''' ColumnNames. Only code inside _ItensPatLoc can reach it.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Every field starts as Nothing and stays so until its setter is called, so reading a
        ''' property before assignment returns Nothing.
        ''' </summary>
        Private _EmpLoc_ItensLoc As UAUADODB.Field
        ''' <summary>
        ''' Each private field backs exactly one property below, with the same name minus the
        ''' leading underscore. That name is also the ColumnNames constant for the column, which is
        ''' how a holder and its column are matched when reading the code.
        ''' </summary>
        Private _ObraLoc_ItensLoc As UAUADODB.Field
        Private _CodLoc_ItensLoc As UAUADODB.Field
        Private _NumPat_ItensLoc As UAUADODB.Field
        Private _CodIns_ItensLoc As UAUADODB.Field
        Private _NumSolic_ItensLoc As UAUADODB.Field
        Private _PrecoLoc_ItensLoc As UAUADODB.Field
        Private _DataIni_ItensLoc As UAUADODB.Field
        Private _DataFim_ItensLoc As UAUADODB.Field
        Private _Status_ItensLoc As UAUADODB.Field
        Private _UsrAlt_ItensLoc As UAUADODB.Field
        Private _DataAlt_ItensLoc As UAUADODB.Field
        Private _UsrEntr_ItensLoc As UAUADODB.Field
        Private _UsrDev_ItensLoc As UAUADODB.Field
        Private _DataEntr_ItensLoc As UAUADODB.Field
        Private _DataDev_ItensLoc As UAUADODB.Field
        Private _Obs_ItensLoc As UAUADODB.Field
        Private _Anexos_ItensLoc As UAUADODB.Field
        Private _UsrReceb_ItensLoc As UAUADODB.Field
        Private _DataReceb_ItensLoc As UAUADODB.Field
        Private _DataCadReceb_ItensLoc As UAUADODB.Field
        Private _ObsReceb_ItensLoc As UAUADODB.Field
        Private _ObsDev_ItensLoc As UAUADODB.Field
        Private _CodRespEq_ItensLoc As UAUADODB.Field
        Private _DataRespEq_ItensLoc As UAUADODB.Field
        Private _CodLocArm_ItensLoc As UAUADODB.Field
        Private _QtdeTempoLoc_ItensLoc As UAUADODB.Field
        ''' <summary>
        ''' This holder keeps the _Pat ending of its column constant, like its property further
        ''' down. A search across the class for _ItensLoc names alone will not find it.
        ''' </summary>
        Private _PrecoLocImprodutivo_Pat As UAUADODB.Field
        Private _ValorAcresc_ItensLoc As UAUADODB.Field
        Private _ValorDesc_ItensLoc As UAUADODB.Field
        Private _ValorTotal_ItensLoc As UAUADODB.Field

        ''' <summary>
        ''' These properties store and return the reference with no check. Assigning Nothing
        ''' clears the holder, and any Field is accepted whatever recordset it belongs to.
        ''' </summary>
        Public Property EmpLoc_ItensLoc() As UAUADODB.Field
            Get
                ' The getter returns the stored reference and does no lookup against any
                ' recordset. It gives back only what the matching setter last stored, or Nothing
                ' if the setter was never called.
                Return _EmpLoc_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' The setter only assigns. It raises no notification and does not mark the entity
                ' as changed, so any code that needs either of those has to do it itself after the
                ' assignment.
                _EmpLoc_ItensLoc = value
            End Set
        End Property

        ''' <summary>
        ''' Same store-and-return pattern as EmpLoc_ItensLoc. The value stays Nothing until it is
        ''' assigned, and a new assignment replaces the previous reference with no check.
        ''' </summary>
        Public Property ObraLoc_ItensLoc() As UAUADODB.Field
            Get
                Return _ObraLoc_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ObraLoc_ItensLoc = value
            End Set
        End Property

        Public Property CodLoc_ItensLoc() As UAUADODB.Field
            Get
                Return _CodLoc_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodLoc_ItensLoc = value
            End Set
        End Property

        Public Property NumPat_ItensLoc() As UAUADODB.Field
            Get
                Return _NumPat_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumPat_ItensLoc = value
            End Set
        End Property

        Public Property CodIns_ItensLoc() As UAUADODB.Field
            Get
                Return _CodIns_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodIns_ItensLoc = value
            End Set
        End Property

        Public Property NumSolic_ItensLoc() As UAUADODB.Field
            Get
                Return _NumSolic_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumSolic_ItensLoc = value
            End Set
        End Property

        Public Property PrecoLoc_ItensLoc() As UAUADODB.Field
            Get
                Return _PrecoLoc_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PrecoLoc_ItensLoc = value
            End Set
        End Property

        Public Property DataIni_ItensLoc() As UAUADODB.Field
            Get
                Return _DataIni_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataIni_ItensLoc = value
            End Set
        End Property

        Public Property DataFim_ItensLoc() As UAUADODB.Field
            Get
                Return _DataFim_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataFim_ItensLoc = value
            End Set
        End Property

        Public Property Status_ItensLoc() As UAUADODB.Field
            Get
                Return _Status_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Status_ItensLoc = value
            End Set
        End Property

        Public Property UsrAlt_ItensLoc() As UAUADODB.Field
            Get
                Return _UsrAlt_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _UsrAlt_ItensLoc = value
            End Set
        End Property

        Public Property DataAlt_ItensLoc() As UAUADODB.Field
            Get
                Return _DataAlt_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataAlt_ItensLoc = value
            End Set
        End Property

        Public Property UsrEntr_ItensLoc() As UAUADODB.Field
            Get
                Return _UsrEntr_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _UsrEntr_ItensLoc = value
            End Set
        End Property

        Public Property UsrDev_ItensLoc() As UAUADODB.Field
            Get
                Return _UsrDev_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _UsrDev_ItensLoc = value
            End Set
        End Property

        Public Property DataEntr_ItensLoc() As UAUADODB.Field
            Get
                Return _DataEntr_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataEntr_ItensLoc = value
            End Set
        End Property

        Public Property DataDev_ItensLoc() As UAUADODB.Field
            Get
                Return _DataDev_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataDev_ItensLoc = value
            End Set
        End Property

        Public Property Obs_ItensLoc() As UAUADODB.Field
            Get
                Return _Obs_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Obs_ItensLoc = value
            End Set
        End Property

        Public Property Anexos_ItensLoc() As UAUADODB.Field
            Get
                Return _Anexos_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Anexos_ItensLoc = value
            End Set
        End Property

        Public Property UsrReceb_ItensLoc() As UAUADODB.Field
            Get
                Return _UsrReceb_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _UsrReceb_ItensLoc = value
            End Set
        End Property

        Public Property DataReceb_ItensLoc() As UAUADODB.Field
            Get
                Return _DataReceb_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataReceb_ItensLoc = value
            End Set
        End Property

        Public Property DataCadReceb_ItensLoc() As UAUADODB.Field
            Get
                Return _DataCadReceb_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataCadReceb_ItensLoc = value
            End Set
        End Property

        Public Property ObsReceb_ItensLoc() As UAUADODB.Field
            Get
                Return _ObsReceb_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ObsReceb_ItensLoc = value
            End Set
        End Property

        Public Property ObsDev_ItensLoc() As UAUADODB.Field
            Get
                Return _ObsDev_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ObsDev_ItensLoc = value
            End Set
        End Property

        Public Property CodRespEq_ItensLoc() As UAUADODB.Field
            Get
                Return _CodRespEq_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodRespEq_ItensLoc = value
            End Set
        End Property

        Public Property DataRespEq_ItensLoc() As UAUADODB.Field
            Get
                Return _DataRespEq_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataRespEq_ItensLoc = value
            End Set
        End Property

        Public Property CodLocArm_ItensLoc() As UAUADODB.Field
            Get
                Return _CodLocArm_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodLocArm_ItensLoc = value
            End Set
        End Property

        Public Property QtdeTempoLoc_ItensLoc() As UAUADODB.Field
            Get
                Return _QtdeTempoLoc_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _QtdeTempoLoc_ItensLoc = value
            End Set
        End Property

        ''' <summary>
        ''' The property name keeps the _Pat ending of its constant, so code that addresses holders
        ''' by column name has to use PrecoLocImprodutivo_Pat for this one.
        ''' </summary>
        Public Property PrecoLocImprodutivo_Pat() As UAUADODB.Field
            Get
                Return _PrecoLocImprodutivo_Pat
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PrecoLocImprodutivo_Pat = value
            End Set
        End Property

        Public Property ValorAcresc_ItensLoc() As UAUADODB.Field
            Get
                Return _ValorAcresc_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValorAcresc_ItensLoc = value
            End Set
        End Property

        Public Property ValorDesc_ItensLoc() As UAUADODB.Field
            Get
                Return _ValorDesc_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValorDesc_ItensLoc = value
            End Set
        End Property

        ''' <summary>
        ''' This is the last holder in the list. A new column needs a field and a property here, a
        ''' constant in ColumnNames, and a cache field in WhereClause, each in the same position.
        ''' </summary>
        Public Property ValorTotal_ItensLoc() As UAUADODB.Field
            Get
                Return _ValorTotal_ItensLoc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValorTotal_ItensLoc = value
            End Set
        End Property

    End Class

#End Region

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class WhereClause

#Region "WhereParameter TearOff's"
        ''' <summary>
        ''' Each cached condition stays Nothing until its property is first read, and only then
        ''' is it fetched from TearOff.
        ''' </summary>
        Private _EmpLoc_ItensLoc_W As WhereParameter = Nothing
        ''' <summary>
        ''' Each _W field caches the WhereParameter for the column of the same name. The _W ending
        ''' keeps the cache apart from the public property that fills and returns it.
        ''' </summary>
        Private _ObraLoc_ItensLoc_W As WhereParameter = Nothing
        Private _CodLoc_ItensLoc_W As WhereParameter = Nothing
        Private _NumPat_ItensLoc_W As WhereParameter = Nothing
        Private _CodIns_ItensLoc_W As WhereParameter = Nothing
        Private _NumSolic_ItensLoc_W As WhereParameter = Nothing
        Private _PrecoLoc_ItensLoc_W As WhereParameter = Nothing
        Private _DataIni_ItensLoc_W As WhereParameter = Nothing
        Private _DataFim_ItensLoc_W As WhereParameter = Nothing
        Private _Status_ItensLoc_W As WhereParameter = Nothing
        Private _UsrAlt_ItensLoc_W As WhereParameter = Nothing
        Private _DataAlt_ItensLoc_W As WhereParameter = Nothing
        Private _UsrEntr_ItensLoc_W As WhereParameter = Nothing
        Private _UsrDev_ItensLoc_W As WhereParameter = Nothing
        Private _DataEntr_ItensLoc_W As WhereParameter = Nothing
        Private _DataDev_ItensLoc_W As WhereParameter = Nothing
        Private _Obs_ItensLoc_W As WhereParameter = Nothing
        Private _Anexos_ItensLoc_W As WhereParameter = Nothing
        Private _UsrReceb_ItensLoc_W As WhereParameter = Nothing
        Private _DataReceb_ItensLoc_W As WhereParameter = Nothing
        Private _DataCadReceb_ItensLoc_W As WhereParameter = Nothing
        Private _ObsReceb_ItensLoc_W As WhereParameter = Nothing
        Private _ObsDev_ItensLoc_W As WhereParameter = Nothing
        Private _CodRespEq_ItensLoc_W As WhereParameter = Nothing
        Private _DataRespEq_ItensLoc_W As WhereParameter = Nothing
        Private _CodLocArm_ItensLoc_W As WhereParameter = Nothing
        Private _QtdeTempoLoc_ItensLoc_W As WhereParameter = Nothing
        ''' <summary>
        ''' This cache keeps the _Pat ending of its column, matching the constant and the MyFields
        ''' holder for that column.
        ''' </summary>
        Private _PrecoLocImprodutivo_Pat_W As WhereParameter = Nothing
        Private _ValorAcresc_ItensLoc_W As WhereParameter = Nothing
        Private _ValorDesc_ItensLoc_W As WhereParameter = Nothing
        Private _ValorTotal_ItensLoc_W As WhereParameter = Nothing

        ''' <summary>
        ''' The tear-off is created on first read and kept for the life of this WhereClause. All
        ''' the column conditions below therefore come from one TearOffWhereParameter bound to
        ''' this clause.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' Reading TearOff is the only place in this class that assigns _tearOff. The first
                ' column property read on a clause therefore also creates the tear-off, whichever
                ' column it is.
                If _tearOff Is Nothing Then
                    ' Passing Me ties the tear-off to this clause instance, so a different
                    ' WhereClause gets its own tear-off.
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                ' TearOffWhereParameter is a reference type, since it is compared with Is Nothing.
                ' Every column property on this clause therefore gets the one instance created
                ' above.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read fetches this condition through TearOff and caches it. Every later
        ''' read returns that same object, so a value or operator set on it stays in effect for
        ''' this clause. For example, reading EmpLoc_ItensLoc, then ObraLoc_ItensLoc, then
        ''' EmpLoc_ItensLoc again builds one tear-off and two conditions, and the third read
        ''' builds nothing.
        ''' </summary>
        Public ReadOnly Property EmpLoc_ItensLoc() As WhereParameter
            Get
                ' Checking the cache first means TearOff is asked only once per column, not on
                ' every read.
                If _EmpLoc_ItensLoc_W Is Nothing Then
                    ' Worked trace: on the first read the cache is Nothing, so TearOff is read,
                    ' creating the tear-off if needed, and its EmpLoc_ItensLoc value is stored. On
                    ' the second read the cache is already set and TearOff is not touched.
                    _EmpLoc_ItensLoc_W = TearOff.EmpLoc_ItensLoc
                End If
                ' No code in this class sets a cache field back to Nothing. Once cached, a
                ' condition is changed only through the object itself and is never replaced.
                Return _EmpLoc_ItensLoc_W
            End Get
        End Property

        ''' <summary>
        ''' This follows the same caching rule as EmpLoc_ItensLoc, so repeated reads return one
        ''' shared condition object for this column.
        ''' </summary>
        Public ReadOnly Property ObraLoc_ItensLoc() As WhereParameter
            Get
                ' A non-Nothing result from TearOff is fetched only once. If
                ' TearOff.ObraLoc_ItensLoc returned Nothing, this check would pass again on the
                ' next read and the fetch would repeat each time.
                If _ObraLoc_ItensLoc_W Is Nothing Then
                    _ObraLoc_ItensLoc_W = TearOff.ObraLoc_ItensLoc
                End If
                Return _ObraLoc_ItensLoc_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern for CodLoc_ItensLoc. The tear-off is asked for this column only on the
        ''' clause's first read of it.
        ''' </summary>
        Public ReadOnly Property CodLoc_ItensLoc() As WhereParameter
            Get
                If _CodLoc_ItensLoc_W Is Nothing Then
                    _CodLoc_ItensLoc_W = TearOff.CodLoc_ItensLoc
                End If
                Return _CodLoc_ItensLoc_W
            End Get
        End Property

        Public ReadOnly Property NumPat_ItensLoc() As WhereParameter
            Get
                If _NumPat_ItensLoc_W Is Nothing Then
                    _NumPat_ItensLoc_W = TearOff.NumPat_ItensLoc
                End If
                Return _NumPat_ItensLoc_W
            End Get
        End Property

        ''' <summary>
        ''' CodIns_ItensLoc is cached the same way. Reading it alone, with no earlier column reads,
        ''' is enough to create the tear-off through TearOff.
        ''' </summary>
        Public ReadOnly Property CodIns_ItensLoc() As WhereParameter
            Get
                If _CodIns_ItensLoc_W Is Nothing Then
                    _CodIns_ItensLoc_W = TearOff.CodIns_ItensLoc
                End If
                Return _CodIns_ItensLoc_W
            End Get
        End Property

        Public ReadOnly Property NumSolic_ItensLoc() As WhereParameter
            Get
                If _NumSolic_ItensLoc_W Is Nothing Then
                    _NumSolic_ItensLoc_W = TearOff.NumSolic_ItensLoc
                End If
                Return _NumSolic_ItensLoc_W
            End Get
        End Property

        ''' <summary>
        ''' PrecoLoc_ItensLoc follows the same caching rule. Its cache is separate from the later
        ''' PrecoLocImprodutivo_Pat cache even though the two names share a stem.
        ''' </summary>
        Public ReadOnly Property PrecoLoc_ItensLoc() As WhereParameter
            Get
                If _PrecoLoc_ItensLoc_W Is Nothing Then
                    _PrecoLoc_ItensLoc_W = TearOff.PrecoLoc_ItensLoc
                End If
                Return _PrecoLoc_ItensLoc_W
            End Get
        End Property

        Public ReadOnly Property DataIni_ItensLoc() As WhereParameter
            Get
                If _DataIni_ItensLoc_W Is Nothing Then
                    _DataIni_ItensLoc_W = TearOff.DataIni_ItensLoc
                End If
                Return _DataIni_ItensLoc_W
            End Get
        End Property

        ''' <summary>
        ''' DataFim_ItensLoc uses its own cache field. Reading DataIni_ItensLoc first neither fills
        ''' nor changes this cache.
        ''' </summary>
        Public ReadOnly Property DataFim_ItensLoc() As WhereParameter
            Get
                If _DataFim_ItensLoc_W Is Nothing Then
                    _DataFim_ItensLoc_W = TearOff.DataFim_ItensLoc
                End If
                Return _DataFim_ItensLoc_W
            End Get
        End Property

        ''' <summary>
        ''' Status_ItensLoc is fetched once and then reused. Two callers that read it on the same
        ''' clause work on one shared condition object.
        ''' </summary>
        Public ReadOnly Property Status_ItensLoc() As WhereParameter
            Get
                If _Status_ItensLoc_W Is Nothing Then
                    _Status_ItensLoc_W = TearOff.Status_ItensLoc
                End If
                Return _Status_ItensLoc_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ItensLoc() As WhereParameter
            Get
                If _UsrAlt_ItensLoc_W Is Nothing Then
                    _UsrAlt_ItensLoc_W = TearOff.UsrAlt_ItensLoc
                End If
                Return _UsrAlt_ItensLoc_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_ItensLoc() As WhereParameter
            Get
                If _DataAlt_ItensLoc_W Is Nothing Then
                    _DataAlt_ItensLoc_W = TearOff.DataAlt_ItensLoc
                End If
                Return _DataAlt_ItensLoc_W
            End Get
        End Property

        ''' <summary>
        ''' UsrEntr_ItensLoc is cached in _UsrEntr_ItensLoc_W, not in the similarly named
        ''' _UsrDev_ItensLoc_W. Copying this block for a new column means renaming the field in all
        ''' three places: the check, the assignment and the return.
        ''' </summary>
        Public ReadOnly Property UsrEntr_ItensLoc() As WhereParameter
            Get
                If _UsrEntr_ItensLoc_W Is Nothing Then
                    _UsrEntr_ItensLoc_W = TearOff.UsrEntr_ItensLoc
                End If
                Return _UsrEntr_ItensLoc_W
            End Get
        End Property

        ''' <summary>
        ''' UsrDev_ItensLoc is the last column property in this block and follows the same check,
        ''' fetch and cache steps as the others.
        ''' </summary>
        Public ReadOnly Property UsrDev_ItensLoc() As WhereParameter
            Get
                If _UsrDev_ItensLoc_W Is Nothing Then
                    _UsrDev_ItensLoc_W = TearOff.UsrDev_ItensLoc
                End If
                Return _UsrDev_ItensLoc_W
            End Get
        End Property

#End Region

        ''' <summary>
        ''' This is kept from the constructor for the life of the clause.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' This stays Nothing until the TearOff property is first read.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' The entity is stored as given, and Nothing is not rejected here.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' The constructor only stores the entity. It creates neither the tear-off nor any
            ' condition, so building a WhereClause does no further work until a column property is
            ' first read.
            Me._entity = entity
        End Sub

    End Class

End Class
