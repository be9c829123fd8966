' Holds one row of data per object for a set of record types, each exposed to COM with an
' automatically generated dual interface and each deriving from Info. Every class pairs private or
' protected backing fields with Overridable properties, and its full constructor fills the object
' by assigning through those properties rather than the fields. Some backing fields are nullable
' while their properties are not, so such a value must be assigned before it is read. Each class
' also lazily builds and caches a column-names object from a matching nested type, one per
' instance. InfoUAUParametroInfo additionally maps its fields onto the members of
' IParametroGeralInfo.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAU.ADODB


''' <summary>
''' AutoDual has COM generate a class interface from the public members, which COM clients can bind
''' to early or late; adding, removing or reordering public members changes that interface's layout
''' for already compiled clients. The same attribute is on every class below.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class InstrutorTreinamentoInfo
    Inherits Info

    ''' <summary>
    ''' Int16 holds -32768 to 32767, so a caller passing a wider integer type must keep it within
    ''' that range.
    ''' </summary>
    Dim _Emp_InstTr As Int16

    Dim _NumSol_InstTr As Integer

    Dim _CodPes_InstTr As Integer

    Dim _CargaHor_InstTr As Integer

    Dim _Observação_InstTr As String

    ''' <summary>
    ''' Stays Nothing until the property setter or the full constructor assigns it, even though the
    ''' property that exposes it has the non-nullable type Byte.
    ''' </summary>
    Dim _Anexos_InstTr As Byte?

    ''' <summary>
    ''' Stays Nothing until ColumnNames is first called on this instance.
    ''' </summary>
    Dim _ColumnNames As _InstrutorTreinamento.InstrutorTreinamentoColumnNames


    ''' <summary>
    ''' Leaves numbers at 0 and strings at Nothing, and leaves _Anexos_InstTr without a value, so
    ''' reading Anexos_InstTr before setting it throws.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Each assignment goes through an Overridable property, so a derived class that overrides a
    ''' setter has its override run during construction. Because Anexos_InstTr is a plain Byte
    ''' parameter, an object built here always has a value behind that property.
    ''' </summary>
    Public Sub New(Emp_InstTr As Int16, NumSol_InstTr As Integer, CodPes_InstTr As Integer, CargaHor_InstTr As Integer, Observação_InstTr As String, Anexos_InstTr As Byte)

        Me.Emp_InstTr = Emp_InstTr
        Me.NumSol_InstTr = NumSol_InstTr
        Me.CodPes_InstTr = CodPes_InstTr
        Me.CargaHor_InstTr = CargaHor_InstTr
        Me.Observação_InstTr = Observação_InstTr
        Me.Anexos_InstTr = Anexos_InstTr
    End Sub

    Public Overridable Property Emp_InstTr As Int16
        Get
            Return _Emp_InstTr
        End Get
        Set(value As Int16)
            _Emp_InstTr = value
        End Set
    End Property

    Public Overridable Property NumSol_InstTr As Integer
        Get
            Return _NumSol_InstTr
        End Get
        Set(value As Integer)
            _NumSol_InstTr = value
        End Set
    End Property

    Public Overridable Property CodPes_InstTr As Integer
        Get
            Return _CodPes_InstTr
        End Get
        Set(value As Integer)
            _CodPes_InstTr = value
        End Set
    End Property

    Public Overridable Property CargaHor_InstTr As Integer
        Get
            Return _CargaHor_InstTr
        End Get
        Set(value As Integer)
            _CargaHor_InstTr = value
        End Set
    End Property

    Public Overridable Property Observação_InstTr As String
        Get
            Return _Observação_InstTr
        End Get
        Set(value As String)
            _Observação_InstTr = value
        End Set
    End Property

    ''' <summary>
    ''' Reading .Value on an empty Nullable throws InvalidOperationException, so this getter fails
    ''' on an object made with New() until the property is set. The setter only ever stores a value,
    ''' so once assigned the field cannot go back to Nothing through this property.
    ''' </summary>
    Public Overridable Property Anexos_InstTr As Byte
        Get
            Return _Anexos_InstTr.Value
        End Get
        Set(value As Byte)
            _Anexos_InstTr = value
        End Set
    End Property

    ''' <summary>
    ''' Creates the column-names object on the first call and returns that same instance on every
    ''' later call. Each Info instance builds its own object, so nothing is shared between rows.
    ''' </summary>
    Public Function ColumnNames() As _InstrutorTreinamento.InstrutorTreinamentoColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _InstrutorTreinamento.InstrutorTreinamentoColumnNames()
        End If
        Return _ColumnNames
    End Function


End Class

''' <summary>
''' Same field, property and ColumnNames pattern as InstrutorTreinamentoInfo, but its members are
''' strings, a nullable Byte and a Date.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class InsGeralCodigoBarraInfo
    Inherits Info

    Dim _CodIns_InsBarra As String

    Dim _CodMarca_InsBarra As String

    Dim _CodigoBarra_InsBarra As String

    ''' <summary>
    ''' Nullable like _Anexos_InstTr above: empty after New() and filled by the setter or the full
    ''' constructor.
    ''' </summary>
    Dim _Anexos_InsBarra As Byte?

    Dim _UsrAlt_InsBarra As String

    ''' <summary>
    ''' A Date is a value type, so after New() this holds #1/1/0001# rather than Nothing, and
    ''' nothing here checks it.
    ''' </summary>
    Dim _DataAlt_InsBarra As Date

    Dim _ColumnNames As _InsGeralCodigoBarra.InsGeralCodigoBarraColumnNames


    Public Sub New()

    End Sub

    ''' <summary>
    ''' Fills all six values through the properties, so Anexos_InsBarra is readable afterwards
    ''' without throwing.
    ''' </summary>
    Public Sub New(CodIns_InsBarra As String, CodMarca_InsBarra As String, CodigoBarra_InsBarra As String, Anexos_InsBarra As Byte, UsrAlt_InsBarra As String, DataAlt_InsBarra As Date)

        Me.CodIns_InsBarra = CodIns_InsBarra
        Me.CodMarca_InsBarra = CodMarca_InsBarra
        Me.CodigoBarra_InsBarra = CodigoBarra_InsBarra
        Me.Anexos_InsBarra = Anexos_InsBarra
        Me.UsrAlt_InsBarra = UsrAlt_InsBarra
        Me.DataAlt_InsBarra = DataAlt_InsBarra
    End Sub

    Public Overridable Property CodIns_InsBarra As String
        Get
            Return _CodIns_InsBarra
        End Get
        Set(value As String)
            _CodIns_InsBarra = value
        End Set
    End Property

    Public Overridable Property CodMarca_InsBarra As String
        Get
            Return _CodMarca_InsBarra
        End Get
        Set(value As String)
            _CodMarca_InsBarra = value
        End Set
    End Property

    Public Overridable Property CodigoBarra_InsBarra As String
        Get
            Return _CodigoBarra_InsBarra
        End Get
        Set(value As String)
            _CodigoBarra_InsBarra = value
        End Set
    End Property

    ''' <summary>
    ''' Throws InvalidOperationException when read before any assignment, for example on an object
    ''' built with New() whose Anexos_InsBarra was never set.
    ''' </summary>
    Public Overridable Property Anexos_InsBarra As Byte
        Get
            Return _Anexos_InsBarra.Value
        End Get
        Set(value As Byte)
            _Anexos_InsBarra = value
        End Set
    End Property

    Public Overridable Property UsrAlt_InsBarra As String
        Get
            Return _UsrAlt_InsBarra
        End Get
        Set(value As String)
            _UsrAlt_InsBarra = value
        End Set
    End Property

    Public Overridable Property DataAlt_InsBarra As Date
        Get
            Return _DataAlt_InsBarra
        End Get
        Set(value As Date)
            _DataAlt_InsBarra = value
        End Set
    End Property

    ''' <summary>
    ''' Built once per instance on first use and then reused, as in the other classes.
    ''' </summary>
    Public Function ColumnNames() As _InsGeralCodigoBarra.InsGeralCodigoBarraColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _InsGeralCodigoBarra.InsGeralCodigoBarraColumnNames()
        End If
        Return _ColumnNames
    End Function


End Class

''' <summary>
''' Carries two Int32 numbers and two strings, with no nullable fields, so every property can be
''' read right after New().
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class InfoUAUTabDadosEmailInfo
    Inherits Info

    ''' <summary>
    ''' Int32, with the full range of a 32-bit signed integer.
    ''' </summary>
    Dim _NumIagd_ITabCons As Int32

    Dim _Num_ITabcons As Int32

    Dim _Coluna_ITabCons As String

    Dim _Alias_ITabCons As String

    Dim _ColumnNames As _InfoUAUTabDadosEmail.InfoUAUTabDadosEmailColumnNames


    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns all four values through the Overridable properties.
    ''' </summary>
    Public Sub New(NumIagd_ITabCons As Int32, Num_ITabcons As Int32, Coluna_ITabCons As String, Alias_ITabCons As String)

        Me.NumIagd_ITabCons = NumIagd_ITabCons
        Me.Num_ITabcons = Num_ITabcons
        Me.Coluna_ITabCons = Coluna_ITabCons
        Me.Alias_ITabCons = Alias_ITabCons
    End Sub

    Public Overridable Property NumIagd_ITabCons As Int32
        Get
            Return _NumIagd_ITabCons
        End Get
        Set(value As Int32)
            _NumIagd_ITabCons = value
        End Set
    End Property

    Public Overridable Property Num_ITabcons As Int32
        Get
            Return _Num_ITabcons
        End Get
        Set(value As Int32)
            _Num_ITabcons = value
        End Set
    End Property

    Public Overridable Property Coluna_ITabCons As String
        Get
            Return _Coluna_ITabCons
        End Get
        Set(value As String)
            _Coluna_ITabCons = value
        End Set
    End Property

    Public Overridable Property Alias_ITabCons As String
        Get
            Return _Alias_ITabCons
        End Get
        Set(value As String)
            _Alias_ITabCons = value
        End Set
    End Property

    ''' <summary>
    ''' Lazily creates and caches this instance's column-names object.
    ''' </summary>
    Public Function ColumnNames() As _InfoUAUTabDadosEmail.InfoUAUTabDadosEmailColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _InfoUAUTabDadosEmail.InfoUAUTabDadosEmailColumnNames()
        End If
        Return _ColumnNames
    End Function


End Class

''' <summary>
''' Implementing IParametroGeralInfo lets code that only knows that interface read and write these
''' values through the _Ipgr property names. The backing fields keep _iconsp names, so field name
''' and property name differ for every interface member.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class InfoUAUParametroInfo
    Inherits Info
    Implements IParametroGeralInfo

    Dim _Numcgr_iconsp As Int32

    Dim _Parametrocgr_iconsp As String

    ''' <summary>
    ''' A plain Byte, unlike _Tipo_iconsp, so IntExtCons_Ipgr reads as 0 after New() instead of
    ''' throwing.
    ''' </summary>
    Dim _IntExtCgr_iconsp As Byte

    ''' <summary>
    ''' Not part of IParametroGeralInfo; reachable only through this class's own NumIAgd_iconsp
    ''' property.
    ''' </summary>
    Dim _NumIAgd_iconsp As Int32

    ''' <summary>
    ''' The only nullable field here. Tipo_Ipgr throws on read until a value has been stored.
    ''' </summary>
    Dim _Tipo_iconsp As Byte?

    Dim _Descr_iconsp As String

    Dim _Valor_iconsp As String

    ''' <summary>
    ''' A non-nullable Byte, 0 by default after New().
    ''' </summary>
    Dim _ConsParam_iconsp As Byte

    Dim _MultiSelecao_iconsp As Boolean

    ''' <summary>
    ''' Filled on the first ColumnNames call.
    ''' </summary>
    Dim _ColumnNames As _InfoUAUParametro.InfoUAUParametroColumnNames


    Public Sub New()

    End Sub

    ''' <summary>
    ''' Each _iconsp parameter is stored through the matching _Ipgr property. For example, passing 5
    ''' as Numcgr_iconsp calls the NumCons_Ipgr setter, which writes 5 into _Numcgr_iconsp.
    ''' Restrito_Ipgr is not a parameter, so it stays False.
    ''' </summary>
    Public Sub New(Numcgr_iconsp As Int32, Parametrocgr_iconsp As String, IntExtCgr_iconsp As Byte, NumIAgd_iconsp As Int32, Tipo_iconsp As Byte, Descr_iconsp As String, Valor_iconsp As String, ConsParam_iconsp As Byte, MultiSelecao_iconsp As Boolean)

        NumCons_Ipgr = Numcgr_iconsp
        Parametro_Ipgr = Parametrocgr_iconsp
        IntExtCons_Ipgr = IntExtCgr_iconsp
        Me.NumIAgd_iconsp = NumIAgd_iconsp
        Tipo_Ipgr = Tipo_iconsp
        Descr_Ipgr = Descr_iconsp
        Valor_Ipgr = Valor_iconsp
        ConsParam_Ipgr = ConsParam_iconsp
        MultiSelecao_Ipgr = MultiSelecao_iconsp

    End Sub

    ''' <summary>
    ''' Integer and Int32 are the same type in VB, so the Integer property and the Int32 field hold
    ''' the same range.
    ''' </summary>
    Public Overridable Property NumCons_Ipgr As Integer Implements IParametroGeralInfo.NumCons_Ipgr
        Get
            Return _Numcgr_iconsp
        End Get
        Set(value As Integer)
            _Numcgr_iconsp = value
        End Set
    End Property

    Public Overridable Property Parametro_Ipgr As String Implements IParametroGeralInfo.Parametro_Ipgr
        Get
            Return _Parametrocgr_iconsp
        End Get
        Set(value As String)
            _Parametrocgr_iconsp = value
        End Set
    End Property

    Public Overridable Property IntExtCons_Ipgr As Byte Implements IParametroGeralInfo.IntExtCons_Ipgr
        Get
            Return _IntExtCgr_iconsp
        End Get
        Set(value As Byte)
            _IntExtCgr_iconsp = value
        End Set
    End Property

    ''' <summary>
    ''' The one property in this class without an Implements clause, so it does not appear on
    ''' IParametroGeralInfo.
    ''' </summary>
    Public Overridable Property NumIAgd_iconsp As Integer
        Get
            Return _NumIAgd_iconsp
        End Get
        Set(value As Integer)
            _NumIAgd_iconsp = value
        End Set
    End Property

    ''' <summary>
    ''' Returns _Tipo_iconsp.Value, which throws InvalidOperationException if neither this setter
    ''' nor the full constructor has stored a Byte.
    ''' </summary>
    Public Overridable Property Tipo_Ipgr As Byte Implements IParametroGeralInfo.Tipo_Ipgr
        Get
            Return _Tipo_iconsp.Value
        End Get
        Set(value As Byte)
            _Tipo_iconsp = value
        End Set
    End Property

    Public Overridable Property Descr_Ipgr As String Implements IParametroGeralInfo.Descr_Ipgr
        Get
            Return _Descr_iconsp
        End Get
        Set(value As String)
            _Descr_iconsp = value
        End Set
    End Property

    Public Overridable Property Valor_Ipgr As String Implements IParametroGeralInfo.Valor_Ipgr
        Get
            Return _Valor_iconsp
        End Get
        Set(value As String)
            _Valor_iconsp = value
        End Set
    End Property

    Public Overridable Property ConsParam_Ipgr As Byte Implements IParametroGeralInfo.ConsParam_Ipgr
        Get
            Return _ConsParam_iconsp
        End Get
        Set(value As Byte)
            _ConsParam_iconsp = value
        End Set
    End Property

    Public Overridable Property MultiSelecao_Ipgr As Boolean Implements IParametroGeralInfo.MultiSelecao_Ipgr
        Get
            Return _MultiSelecao_iconsp
        End Get
        Set(value As Boolean)
            _MultiSelecao_iconsp = value
        End Set
    End Property

    ''' <summary>
    ''' Creates the column-names object on first call and caches it in _ColumnNames for this
    ''' instance.
    ''' </summary>
    Public Function ColumnNames() As _InfoUAUParametro.InfoUAUParametroColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _InfoUAUParametro.InfoUAUParametroColumnNames()
        End If
        Return _ColumnNames
    End Function

    ''' <summary>
    ''' Auto-implemented, so the compiler supplies the backing field. It starts False, the
    ''' constructor never sets it, and unlike the other members it is not Overridable.
    ''' </summary>
    Public Property Restrito_Ipgr As Boolean Implements IParametroGeralInfo.Restrito_Ipgr

End Class

''' <summary>
''' Ten values with no nullable fields, so every property is readable after New(), holding 0, 0.0,
''' Nothing or #1/1/0001#.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class InsumoFechadoInfo
    Inherits Info

    ''' <summary>
    ''' Int16, so the value must fit in -32768 to 32767.
    ''' </summary>
    Dim _Empresa_if As Int16

    Dim _Obra_if As String

    ''' <summary>
    ''' One of two Date fields. Both default to #1/1/0001# when the object is made with New().
    ''' </summary>
    Dim _MesVo_if As Date

    Dim _Ins_if As String

    Dim _MesPl_if As Date

    Dim _Item_if As String

    Dim _Comp_if As String

    ''' <summary>
    ''' Int32 value with no range check on assignment.
    ''' </summary>
    Dim _Prod_if As Int32

    Dim _Contrato_if As Int32

    ''' <summary>
    ''' A Double, so stored amounts follow binary floating-point rounding.
    ''' </summary>
    Dim _Valor_if As Double

    Dim _ColumnNames As _InsumoFechado.InsumoFechadoColumnNames


    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns all ten arguments through the Overridable properties, in parameter order.
    ''' </summary>
    Public Sub New(Empresa_if As Int16, Obra_if As String, MesVo_if As Date, Ins_if As String, MesPl_if As Date, Item_if As String, Comp_if As String, Prod_if As Int32, Contrato_if As Int32, Valor_if As Double)

        Me.Empresa_if = Empresa_if
        Me.Obra_if = Obra_if
        Me.MesVo_if = MesVo_if
        Me.Ins_if = Ins_if
        Me.MesPl_if = MesPl_if
        Me.Item_if = Item_if
        Me.Comp_if = Comp_if
        Me.Prod_if = Prod_if
        Me.Contrato_if = Contrato_if
        Me.Valor_if = Valor_if
    End Sub

    Public Overridable Property Empresa_if As Int16
        Get
            Return _Empresa_if
        End Get
        Set(value As Int16)
            _Empresa_if = value
        End Set
    End Property

    Public Overridable Property Obra_if As String
        Get
            Return _Obra_if
        End Get
        Set(value As String)
            _Obra_if = value
        End Set
    End Property

    Public Overridable Property MesVo_if As Date
        Get
            Return _MesVo_if
        End Get
        Set(value As Date)
            _MesVo_if = value
        End Set
    End Property

    Public Overridable Property Ins_if As String
        Get
            Return _Ins_if
        End Get
        Set(value As String)
            _Ins_if = value
        End Set
    End Property

    Public Overridable Property MesPl_if As Date
        Get
            Return _MesPl_if
        End Get
        Set(value As Date)
            _MesPl_if = value
        End Set
    End Property

    Public Overridable Property Item_if As String
        Get
            Return _Item_if
        End Get
        Set(value As String)
            _Item_if = value
        End Set
    End Property

    Public Overridable Property Comp_if As String
        Get
            Return _Comp_if
        End Get
        Set(value As String)
            _Comp_if = value
        End Set
    End Property

    Public Overridable Property Prod_if As Int32
        Get
            Return _Prod_if
        End Get
        Set(value As Int32)
            _Prod_if = value
        End Set
    End Property

    Public Overridable Property Contrato_if As Int32
        Get
            Return _Contrato_if
        End Get
        Set(value As Int32)
            _Contrato_if = value
        End Set
    End Property

    Public Overridable Property Valor_if As Double
        Get
            Return _Valor_if
        End Get
        Set(value As Double)
            _Valor_if = value
        End Set
    End Property

    ''' <summary>
    ''' Same lazy, per-instance caching as the other ColumnNames functions.
    ''' </summary>
    Public Function ColumnNames() As _InsumoFechado.InsumoFechadoColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _InsumoFechado.InsumoFechadoColumnNames()
        End If
        Return _ColumnNames
    End Function


End Class

''' <summary>
''' Its fields are Protected rather than private, so a derived class can read or change them
''' directly without going through the Overridable properties.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class InfoUAUSmtpInfo
    Inherits Info

    ''' <summary>
    ''' Protected, so a subclass writing here skips any override of the Num_Iuausmtp setter.
    ''' </summary>
    Protected _Num_Iuausmtp As Int32

    Protected _Servidor_Iuausmtp As String

    Protected _Usuario_Iuausmtp As String

    ''' <summary>
    ''' Stored as plain text and exposed unchanged through Senha_Iuausmtp.
    ''' </summary>
    Protected _Senha_Iuausmtp As String

    ''' <summary>
    ''' Kept as a String, so nothing here parses it or checks that it is a number or within port
    ''' range.
    ''' </summary>
    Protected _Porta_Iuausmtp As String

    ''' <summary>
    ''' False after New() until set.
    ''' </summary>
    Protected _UsarSSL_Iuausmtp As Boolean

    Protected _TipoEnvio_Iuausmtp As String

    ''' <summary>
    ''' Plain string, passed through unchanged like the other text fields.
    ''' </summary>
    Protected _Token_Iuausmtp As String

    Protected _Remetente_Iuausmtp As String

    ''' <summary>
    ''' Private, unlike the data fields, so a derived class cannot replace the cached object and
    ''' must go through ColumnNames.
    ''' </summary>
    Private _ColumnNames As _InfoUAUSmtp.InfoUAUSmtpColumnNames


    Public Sub New()

    End Sub

    ''' <summary>
    ''' Fills all nine fields through the properties, so a subclass override of a setter is called
    ''' for each one during construction.
    ''' </summary>
    Public Sub New(Num_Iuausmtp As Int32, Servidor_Iuausmtp As String, Usuario_Iuausmtp As String, Senha_Iuausmtp As String, Porta_Iuausmtp As String, UsarSSL_Iuausmtp As Boolean, TipoEnvio_Iuausmtp As String, Token_Iuausmtp As String, Remetente_Iuausmtp As String)

        Me.Num_Iuausmtp = Num_Iuausmtp
        Me.Servidor_Iuausmtp = Servidor_Iuausmtp
        Me.Usuario_Iuausmtp = Usuario_Iuausmtp
        Me.Senha_Iuausmtp = Senha_Iuausmtp
        Me.Porta_Iuausmtp = Porta_Iuausmtp
        Me.UsarSSL_Iuausmtp = UsarSSL_Iuausmtp
        Me.TipoEnvio_Iuausmtp = TipoEnvio_Iuausmtp
        Me.Token_Iuausmtp = Token_Iuausmtp
        Me.Remetente_Iuausmtp = Remetente_Iuausmtp
    End Sub

    Public Overridable Property Num_Iuausmtp As Int32
        Get
            Return _Num_Iuausmtp
        End Get
        Set(value As Int32)
            _Num_Iuausmtp = value
        End Set
    End Property

    Public Overridable Property Servidor_Iuausmtp As String
        Get
            Return _Servidor_Iuausmtp
        End Get
        Set(value As String)
            _Servidor_Iuausmtp = value
        End Set
    End Property

    Public Overridable Property Usuario_Iuausmtp As String
        Get
            Return _Usuario_Iuausmtp
        End Get
        Set(value As String)
            _Usuario_Iuausmtp = value
        End Set
    End Property

    Public Overridable Property Senha_Iuausmtp As String
        Get
            Return _Senha_Iuausmtp
        End Get
        Set(value As String)
            _Senha_Iuausmtp = value
        End Set
    End Property

    Public Overridable Property Porta_Iuausmtp As String
        Get
            Return _Porta_Iuausmtp
        End Get
        Set(value As String)
            _Porta_Iuausmtp = value
        End Set
    End Property

    ''' <summary>
    ''' A Boolean, so it is always readable and defaults to False.
    ''' </summary>
    Public Overridable Property UsarSSL_Iuausmtp As Boolean
        Get
            Return _UsarSSL_Iuausmtp
        End Get
        Set(value As Boolean)
            _UsarSSL_Iuausmtp = value
        End Set
    End Property

    Public Overridable Property TipoEnvio_Iuausmtp As String
        Get
            Return _TipoEnvio_Iuausmtp
        End Get
        Set(value As String)
            _TipoEnvio_Iuausmtp = value
        End Set
    End Property

    Public Overridable Property Token_Iuausmtp As String
        Get
            Return _Token_Iuausmtp
        End Get
        Set(value As String)
            _Token_Iuausmtp = value
        End Set
    End Property

    Public Overridable Property Remetente_Iuausmtp As String
        Get
            Return _Remetente_Iuausmtp
        End Get
        Set(value As String)
            _Remetente_Iuausmtp = value
        End Set
    End Property

    ''' <summary>
    ''' Builds the column-names object once and reuses it for later calls on this instance.
    ''' </summary>
    Public Function ColumnNames() As _InfoUAUSmtp.InfoUAUSmtpColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _InfoUAUSmtp.InfoUAUSmtpColumnNames()
        End If
        Return _ColumnNames
    End Function

End Class

''' <summary>
''' No nullable fields, so every property returns its default after New(): Nothing for strings, 0
''' for the number and #1/1/0001# for the DateTime.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class InfoUAUSMSInfo
    Inherits Info

    Dim _NumIAgd_Isms As Int32

    Dim _Mensagem_psms As String

    ''' <summary>
    ''' DateTime and Date are the same type in VB, so this holds the date and time together.
    ''' </summary>
    Dim _DataHoraEnvio_psms As DateTime

    Dim _NumCelular_psms As String

    Dim _CampoCelular_psms As String

    Dim _ColumnNames As _InfoUAUSMS.InfoUAUSMSColumnNames


    Public Sub New()

    End Sub

    ''' <summary>
    ''' Copies the five arguments in through the Overridable properties.
    ''' </summary>
    Public Sub New(NumIAgd_Isms As Int32, Mensagem_psms As String, DataHoraEnvio_psms As DateTime, NumCelular_psms As String, CampoCelular_psms As String)

        Me.NumIAgd_Isms = NumIAgd_Isms
        Me.Mensagem_psms = Mensagem_psms
        Me.DataHoraEnvio_psms = DataHoraEnvio_psms
        Me.NumCelular_psms = NumCelular_psms
        Me.CampoCelular_psms = CampoCelular_psms
    End Sub

    Public Overridable Property NumIAgd_Isms As Int32
        Get
            Return _NumIAgd_Isms
        End Get
        Set(value As Int32)
            _NumIAgd_Isms = value
        End Set
    End Property

    Public Overridable Property Mensagem_psms As String
        Get
            Return _Mensagem_psms
        End Get
        Set(value As String)
            _Mensagem_psms = value
        End Set
    End Property

    Public Overridable Property DataHoraEnvio_psms As DateTime
        Get
            Return _DataHoraEnvio_psms
        End Get
        Set(value As DateTime)
            _DataHoraEnvio_psms = value
        End Set
    End Property

    Public Overridable Property NumCelular_psms As String
        Get
            Return _NumCelular_psms
        End Get
        Set(value As String)
            _NumCelular_psms = value
        End Set
    End Property

    Public Overridable Property CampoCelular_psms As String
        Get
            Return _CampoCelular_psms
        End Get
        Set(value As String)
            _CampoCelular_psms = value
        End Set
    End Property

    ''' <summary>
    ''' Creates the column-names object on demand and caches it per instance.
    ''' </summary>
    Public Function ColumnNames() As _InfoUAUSMS.InfoUAUSMSColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _InfoUAUSMS.InfoUAUSMSColumnNames()
        End If
        Return _ColumnNames
    End Function


End Class

''' <summary>
''' Holds three strings only; all are Nothing after New() until assigned.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class InsumoCatInfo
    Inherits Info

    Dim _CodIns_ci As String

    Dim _CodCat_ci As String

    Dim _Quem_ci As String

    Dim _ColumnNames As _InsumoCat.InsumoCatColumnNames


    Public Sub New()

    End Sub

    ''' <summary>
    ''' Stores the three strings through their properties, which store any value given, Nothing
    ''' included.
    ''' </summary>
    Public Sub New(CodIns_ci As String, CodCat_ci As String, Quem_ci As String)

        Me.CodIns_ci = CodIns_ci
        Me.CodCat_ci = CodCat_ci
        Me.Quem_ci = Quem_ci
    End Sub

    Public Overridable Property CodIns_ci As String
        Get
            Return _CodIns_ci
        End Get
        Set(value As String)
            _CodIns_ci = value
        End Set
    End Property

    Public Overridable Property CodCat_ci As String
        Get
            Return _CodCat_ci
        End Get
        Set(value As String)
            _CodCat_ci = value
        End Set
    End Property

    Public Overridable Property Quem_ci As String
        Get
            Return _Quem_ci
        End Get
        Set(value As String)
            _Quem_ci = value
        End Set
    End Property

    ''' <summary>
    ''' Lazily builds and caches the column-names object.
    ''' </summary>
    Public Function ColumnNames() As _InsumoCat.InsumoCatColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _InsumoCat.InsumoCatColumnNames()
        End If
        Return _ColumnNames
    End Function


End Class

''' <summary>
''' Ten values; only _Anexos_IDesc is nullable, so Anexos_IDesc is the one property that can throw
''' on read.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class InsumoMesDescInfo
    Inherits Info

    ''' <summary>
    ''' Int16, limited to -32768 to 32767.
    ''' </summary>
    Dim _Empresa_Idesc As Int16

    Dim _Obra_IDesc As String

    Dim _InsumoPl_IDesc As String

    Dim _InsumoDesc_IDesc As String

    Dim _PlMes_IDesc As Date

    ''' <summary>
    ''' A Double, subject to floating-point rounding, with no range check on assignment.
    ''' </summary>
    Dim _Porc_IDesc As Double

    Dim _TVenc_IDesc As String

    ''' <summary>
    ''' Empty after New(), filled by the setter or by the full constructor.
    ''' </summary>
    Dim _Anexos_IDesc As Byte?

    ''' <summary>
    ''' Defaults to #1/1/0001# after New(), since Date cannot be Nothing here.
    ''' </summary>
    Dim _DataCad_IDesc As Date

    Dim _UsrCad_IDesc As String

    Dim _ColumnNames As _InsumoMesDesc.InsumoMesDescColumnNames


    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns all ten values through the properties. Because Anexos_IDesc is passed as a plain
    ''' Byte, objects built here never throw on reading it.
    ''' </summary>
    Public Sub New(Empresa_Idesc As Int16, Obra_IDesc As String, InsumoPl_IDesc As String, InsumoDesc_IDesc As String, PlMes_IDesc As Date, Porc_IDesc As Double, TVenc_IDesc As String, Anexos_IDesc As Byte, DataCad_IDesc As Date, UsrCad_IDesc As String)

        Me.Empresa_Idesc = Empresa_Idesc
        Me.Obra_IDesc = Obra_IDesc
        Me.InsumoPl_IDesc = InsumoPl_IDesc
        Me.InsumoDesc_IDesc = InsumoDesc_IDesc
        Me.PlMes_IDesc = PlMes_IDesc
        Me.Porc_IDesc = Porc_IDesc
        Me.TVenc_IDesc = TVenc_IDesc
        Me.Anexos_IDesc = Anexos_IDesc
        Me.DataCad_IDesc = DataCad_IDesc
        Me.UsrCad_IDesc = UsrCad_IDesc
    End Sub

    Public Overridable Property Empresa_Idesc As Int16
        Get
            Return _Empresa_Idesc
        End Get
        Set(value As Int16)
            _Empresa_Idesc = value
        End Set
    End Property

    Public Overridable Property Obra_IDesc As String
        Get
            Return _Obra_IDesc
        End Get
        Set(value As String)
            _Obra_IDesc = value
        End Set
    End Property

    Public Overridable Property InsumoPl_IDesc As String
        Get
            Return _InsumoPl_IDesc
        End Get
        Set(value As String)
            _InsumoPl_IDesc = value
        End Set
    End Property

    Public Overridable Property InsumoDesc_IDesc As String
        Get
            Return _InsumoDesc_IDesc
        End Get
        Set(value As String)
            _InsumoDesc_IDesc = value
        End Set
    End Property

    Public Overridable Property PlMes_IDesc As Date
        Get
            Return _PlMes_IDesc
        End Get
        Set(value As Date)
            _PlMes_IDesc = value
        End Set
    End Property

    Public Overridable Property Porc_IDesc As Double
        Get
            Return _Porc_IDesc
        End Get
        Set(value As Double)
            _Porc_IDesc = value
        End Set
    End Property

    Public Overridable Property TVenc_IDesc As String
        Get
            Return _TVenc_IDesc
        End Get
        Set(value As String)
            _TVenc_IDesc = value
        End Set
    End Property

    ''' <summary>
    ''' Throws InvalidOperationException on read while _Anexos_IDesc holds no value, for example
    ''' after New() with no later assignment.
    ''' </summary>
    Public Overridable Property Anexos_IDesc As Byte
        Get
            Return _Anexos_IDesc.Value
        End Get
        Set(value As Byte)
            _Anexos_IDesc = value
        End Set
    End Property

    Public Overridable Property DataCad_IDesc As Date
        Get
            Return _DataCad_IDesc
        End Get
        Set(value As Date)
            _DataCad_IDesc = value
        End Set
    End Property

    Public Overridable Property UsrCad_IDesc As String
        Get
            Return _UsrCad_IDesc
        End Get
        Set(value As String)
            _UsrCad_IDesc = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the same cached column-names object after the first call.
    ''' </summary>
    Public Function ColumnNames() As _InsumoMesDesc.InsumoMesDescColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _InsumoMesDesc.InsumoMesDescColumnNames()
        End If
        Return _ColumnNames
    End Function

End Class

''' <summary>
''' Has the most nullable fields of these classes: Tpagto, FezFolha and five Int16 fields each need
''' a value before they can be read.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class InsumoMesInfo
    Inherits Info

    Dim _Empresa_insm As Int16

    Dim _Obra_insm As String

    Dim _CodIns_insm As String

    Dim _Mes_insm As Date

    ''' <summary>
    ''' Start of the nullable group. Each of these fields is empty after New(), and its non-nullable
    ''' property throws until assigned.
    ''' </summary>
    Dim _Tpagto_insm As Byte?

    ''' <summary>
    ''' Int16? holds -32768 to 32767 or no value. The property hides the no-value case by exposing
    ''' plain Int16.
    ''' </summary>
    Dim _Ncompra_insm As Int16?

    Dim _NumPgto_insm As Int16?

    Dim _Compra_insm As Int16?

    Dim _AntCompra_insm As Int16?

    Dim _Util_insm As Int16?

    ''' <summary>
    ''' Strings are not part of the nullable group; after New() they read as Nothing without
    ''' throwing.
    ''' </summary>
    Dim _Tvenc_insm As String

    Dim _Tcompra_insm As String

    Dim _FezFolha_insm As Byte?

    Dim _ColumnNames As _InsumoMes.InsumoMesColumnNames

    ''' <summary>
    ''' Leaves all seven nullable fields empty. For example, after New() and then Ncompra_insm = 3,
    ''' reading Ncompra_insm returns 3 but reading NumPgto_insm still throws.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Takes all thirteen values as non-nullable arguments, so every nullable field has a value
    ''' once this constructor returns.
    ''' </summary>
    Public Sub New(Empresa_insm As Int16, Obra_insm As String, CodIns_insm As String, Mes_insm As Date, Tpagto_insm As Byte, Ncompra_insm As Int16, NumPgto_insm As Int16, Compra_insm As Int16, AntCompra_insm As Int16, Util_insm As Int16, Tvenc_insm As String, Tcompra_insm As String, FezFolha_insm As Byte)

        Me.Empresa_insm = Empresa_insm
        Me.Obra_insm = Obra_insm
        Me.CodIns_insm = CodIns_insm
        Me.Mes_insm = Mes_insm
        Me.Tpagto_insm = Tpagto_insm
        Me.Ncompra_insm = Ncompra_insm
        Me.NumPgto_insm = NumPgto_insm
        Me.Compra_insm = Compra_insm
        Me.AntCompra_insm = AntCompra_insm
        Me.Util_insm = Util_insm
        Me.Tvenc_insm = Tvenc_insm
        Me.Tcompra_insm = Tcompra_insm
        Me.FezFolha_insm = FezFolha_insm
    End Sub

    Public Overridable Property Empresa_insm As Int16
        Get
            Return _Empresa_insm
        End Get
        Set(value As Int16)
            _Empresa_insm = value
        End Set
    End Property

    Public Overridable Property Obra_insm As String
        Get
            Return _Obra_insm
        End Get
        Set(value As String)
            _Obra_insm = value
        End Set
    End Property

    Public Overridable Property CodIns_insm As String
        Get
            Return _CodIns_insm
        End Get
        Set(value As String)
            _CodIns_insm = value
        End Set
    End Property

    Public Overridable Property Mes_insm As Date
        Get
            Return _Mes_insm
        End Get
        Set(value As Date)
            _Mes_insm = value
        End Set
    End Property

    ''' <summary>
    ''' Returns _Tpagto_insm.Value, which throws InvalidOperationException if no Byte has been
    ''' stored.
    ''' </summary>
    Public Overridable Property Tpagto_insm As Byte
        Get
            Return _Tpagto_insm.Value
        End Get
        Set(value As Byte)
            _Tpagto_insm = value
        End Set
    End Property

    ''' <summary>
    ''' Reads through .Value, so an unassigned _Ncompra_insm throws; the setter wraps the Int16 into
    ''' the nullable field.
    ''' </summary>
    Public Overridable Property Ncompra_insm As Int16
        Get
            Return _Ncompra_insm.Value
        End Get
        Set(value As Int16)
            _Ncompra_insm = value
        End Set
    End Property

    Public Overridable Property NumPgto_insm As Int16
        Get
            Return _NumPgto_insm.Value
        End Get
        Set(value As Int16)
            _NumPgto_insm = value
        End Set
    End Property

    Public Overridable Property Compra_insm As Int16
        Get
            Return _Compra_insm.Value
        End Get
        Set(value As Int16)
            _Compra_insm = value
        End Set
    End Property

    Public Overridable Property AntCompra_insm As Int16
        Get
            Return _AntCompra_insm.Value
        End Get
        Set(value As Int16)
            _AntCompra_insm = value
        End Set
    End Property

    ''' <summary>
    ''' Same rule as the other nullable-backed properties: assign first, or the getter throws.
    ''' </summary>
    Public Overridable Property Util_insm As Int16
        Get
            Return _Util_insm.Value
        End Get
        Set(value As Int16)
            _Util_insm = value
        End Set
    End Property

    Public Overridable Property Tvenc_insm As String
        Get
            Return _Tvenc_insm
        End Get
        Set(value As String)
            _Tvenc_insm = value
        End Set
    End Property

    Public Overridable Property Tcompra_insm As String
        Get
            Return _Tcompra_insm
        End Get
        Set(value As String)
            _Tcompra_insm = value
        End Set
    End Property

    ''' <summary>
    ''' FezFolha_insm throws on read after New() until a Byte is assigned.
    ''' </summary>
    Public Overridable Property FezFolha_insm As Byte
        Get
            Return _FezFolha_insm.Value
        End Get
        Set(value As Byte)
            _FezFolha_insm = value
        End Set
    End Property

    ''' <summary>
    ''' Creates the column-names object on the first call and returns the cached one afterwards.
    ''' </summary>
    Public Function ColumnNames() As _InsumoMes.InsumoMesColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _InsumoMes.InsumoMesColumnNames()
        End If
        Return _ColumnNames
    End Function


End Class


''' <summary>
''' Like InfoUAUSmtpInfo, it keeps the data fields Protected for direct subclass access and the
''' column-names cache Private.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class InsumoOrcaDescontoInfo
    Inherits Info

    ''' <summary>
    ''' Protected, so derived classes can bypass the Num_ciod property, and any override of it, when
    ''' writing.
    ''' </summary>
    Protected _Num_ciod As Int32

    Protected _NumInsO_ciod As Int32

    Protected _InsumoDesc_ciod As String

    ''' <summary>
    ''' A Double, so stored values follow floating-point rounding, with no range check on
    ''' assignment.
    ''' </summary>
    Protected _Porc_ciod As Double

    Protected _TVenc_ciod As String

    ''' <summary>
    ''' Defaults to #1/1/0001# after New(), since Date is a value type.
    ''' </summary>
    Protected _DataCad_ciod As Date

    Protected _UsrCad_ciod As String

    ''' <summary>
    ''' Private, so only ColumnNames in this class fills it.
    ''' </summary>
    Private _ColumnNames As _InsumoOrcaDesconto.InsumoOrcaDescontoColumnNames


    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns all seven values through the Overridable properties, which write the Protected
    ''' fields.
    ''' </summary>
    Public Sub New(Num_ciod As Int32, NumInsO_ciod As Int32, InsumoDesc_ciod As String, Porc_ciod As Double, TVenc_ciod As String, DataCad_ciod As Date, UsrCad_ciod As String)

        Me.Num_ciod = Num_ciod
        Me.NumInsO_ciod = NumInsO_ciod
        Me.InsumoDesc_ciod = InsumoDesc_ciod
        Me.Porc_ciod = Porc_ciod
        Me.TVenc_ciod = TVenc_ciod
        Me.DataCad_ciod = DataCad_ciod
        Me.UsrCad_ciod = UsrCad_ciod
    End Sub

    Public Overridable Property Num_ciod As Int32
        Get
            Return _Num_ciod
        End Get
        Set(value As Int32)
            _Num_ciod = value
        End Set
    End Property

    Public Overridable Property NumInsO_ciod As Int32
        Get
            Return _NumInsO_ciod
        End Get
        Set(value As Int32)
            _NumInsO_ciod = value
        End Set
    End Property

    Public Overridable Property InsumoDesc_ciod As String
        Get
            Return _InsumoDesc_ciod
        End Get
        Set(value As String)
            _InsumoDesc_ciod = value
        End Set
    End Property

    Public Overridable Property Porc_ciod As Double
        Get
            Return _Porc_ciod
        End Get
        Set(value As Double)
            _Porc_ciod = value
        End Set
    End Property

    Public Overridable Property TVenc_ciod As String
        Get
            Return _TVenc_ciod
        End Get
        Set(value As String)
            _TVenc_ciod = value
        End Set
    End Property

    Public Overridable Property DataCad_ciod As Date
        Get
            Return _DataCad_ciod
        End Get
        Set(value As Date)
            _DataCad_ciod = value
        End Set
    End Property

    Public Overridable Property UsrCad_ciod As String
        Get
            Return _UsrCad_ciod
        End Get
        Set(value As String)
            _UsrCad_ciod = value
        End Set
    End Property

    ''' <summary>
    ''' Lazily creates the column-names object and returns the same instance on every later call for
    ''' this object.
    ''' </summary>
    Public Function ColumnNames() As _InsumoOrcaDesconto.InsumoOrcaDescontoColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _InsumoOrcaDesconto.InsumoOrcaDescontoColumnNames()
        End If
        Return _ColumnNames
    End Function


End Class
