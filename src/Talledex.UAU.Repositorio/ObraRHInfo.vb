' Holds one _ObraRH record as a property bag that inherits Talledex.UAU.DAL.Info. Each Overridable
' property reads and writes its own private backing field. ColumnNames hands out a lazily built
' _ObraRH.ObraRHColumnNames instance used to map the object to database columns. Callers either
' supply every value through the full constructor or start empty and set properties one by one.
Imports System.Runtime.InteropServices
''' <summary>
''' AutoDual makes COM generate a dual class interface, so COM clients can bind early through the
''' vtable or late through IDispatch. That interface follows the class layout, so reordering or
''' adding public members changes it for existing COM clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ObraRHInfo
    Inherits Talledex.UAU.DAL.Info

    'constructors
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties rather than the fields, so any subclass setter
    ''' override runs during construction. Every field, the nullable ones included, gets a value
    ''' here.
    ''' </summary>
    Public Sub New(ByVal Empresa_Orh As Int16, ByVal Obra_Orh As String, ByVal Tomador_Orh As Byte, ByVal CodPesTom_Orh As Integer, ByVal CodGPS_Orh As String, ByVal CnpjCei_Orh As String, ByVal EmpresaProc_Orh As Int16, ByVal ObraProc_Orh As String, ByVal Desoneracao_Orh As Boolean, ByVal TipoCAEPF_Orh As Byte, ByVal TipoLotacaoTrib_Orh As String, ByVal EmpContratante_Orh As Integer, ByVal EmpProprietario_Orh As Integer, ByVal IndSubstPatrObra_Orh As Byte)
        Me.Empresa_Orh = Empresa_Orh
        Me.Obra_Orh = Obra_Orh
        Me.Tomador_Orh = Tomador_Orh
        Me.CodPesTom_Orh = CodPesTom_Orh
        Me.CodGPS_Orh = CodGPS_Orh
        Me.CnpjCei_Orh = CnpjCei_Orh
        Me.EmpresaProc_Orh = EmpresaProc_Orh
        Me.ObraProc_Orh = ObraProc_Orh
        Me.Desoneracao_Orh = Desoneracao_Orh
        Me.TipoCAEPF_Orh = TipoCAEPF_Orh
        Me.TipoLotacaoTrib_Orh = TipoLotacaoTrib_Orh
        Me.EmpContratante_Orh = EmpContratante_Orh
        Me.EmpProprietario_Orh = EmpProprietario_Orh
        Me.IndSubstPatrObra_Orh = IndSubstPatrObra_Orh
    End Sub

    'properties
    Overridable Property Empresa_Orh() As Int16
        Get
            Return _Empresa_Orh
        End Get
        Set(ByVal Value As Int16)
            _Empresa_Orh = Value
        End Set
    End Property

    Overridable Property Obra_Orh() As String
        Get
            Return _Obra_Orh
        End Get
        Set(ByVal Value As String)
            _Obra_Orh = Value
        End Set
    End Property

    Overridable Property Tomador_Orh() As Byte
        Get
            Return _Tomador_Orh
        End Get
        Set(ByVal Value As Byte)
            _Tomador_Orh = Value
        End Set
    End Property

    Overridable Property CodPesTom_Orh() As Integer
        Get
            ' _CodPesTom_Orh is Integer? while this property is Integer, so the getter narrows the
            ' nullable value. It yields a number only once a value has been stored, which the
            ' setter and the full constructor always do, so read it only after a set.
            Return _CodPesTom_Orh
        End Get
        Set(ByVal Value As Integer)
            _CodPesTom_Orh = Value
        End Set
    End Property

    Overridable Property CodGPS_Orh() As String
        Get
            Return _CodGPS_Orh
        End Get
        Set(ByVal Value As String)
            _CodGPS_Orh = Value
        End Set
    End Property

    Overridable Property CnpjCei_Orh() As String
        Get
            Return _CnpjCei_Orh
        End Get
        Set(ByVal Value As String)
            _CnpjCei_Orh = Value
        End Set
    End Property

    Overridable Property EmpresaProc_Orh() As Int16
        Get
            Return _EmpresaProc_Orh
        End Get
        Set(ByVal Value As Int16)
            _EmpresaProc_Orh = Value
        End Set
    End Property

    Overridable Property ObraProc_Orh() As String
        Get
            Return _ObraProc_Orh
        End Get
        Set(ByVal Value As String)
            _ObraProc_Orh = Value
        End Set
    End Property

    Overridable Property Desoneracao_Orh() As Boolean
        Get
            Return _Desoneracao_Orh
        End Get
        Set(ByVal Value As Boolean)
            _Desoneracao_Orh = Value
        End Set
    End Property

    Overridable Property TipoCAEPF_Orh() As Byte
        Get
            ' This is the same narrowing from a nullable field as CodPesTom_Orh, and
            ' EmpContratante_Orh, EmpProprietario_Orh and IndSubstPatrObra_Orh follow the same
            ' rule.
            Return _TipoCAEPF_Orh
        End Get
        Set(ByVal Value As Byte)
            _TipoCAEPF_Orh = Value
        End Set
    End Property

    Overridable Property TipoLotacaoTrib_Orh() As String
        Get
            Return _TipoLotacaoTrib_Orh
        End Get
        Set(ByVal Value As String)
            _TipoLotacaoTrib_Orh = Value
        End Set
    End Property

    Overridable Property EmpContratante_Orh() As Integer
        Get
            Return _EmpContratante_Orh
        End Get
        Set(ByVal Value As Integer)
            _EmpContratante_Orh = Value
        End Set
    End Property

    Overridable Property EmpProprietario_Orh() As Integer
        Get
            Return _EmpProprietario_Orh
        End Get
        Set(ByVal Value As Integer)
            _EmpProprietario_Orh = Value
        End Set
    End Property

    Overridable Property IndSubstPatrObra_Orh() As Byte
        Get
            Return _IndSubstPatrObra_Orh
        End Get
        Set(ByVal Value As Byte)
            _IndSubstPatrObra_Orh = Value
        End Set
    End Property

    'add ObraRHColumnNames
    Dim cdk As _ObraRH.ObraRHColumnNames

    'method - return columns names that mapping object and database
    Function ColumnNames() As _ObraRH.ObraRHColumnNames
        ' The instance is built on the first call and kept in cdk, so later calls on the same
        ' object return that same instance. Each new ObraRHInfo starts with cdk empty and builds
        ' its own.
        If cdk Is Nothing Then cdk = New _ObraRH.ObraRHColumnNames
        Return cdk
    End Function

    Private _Empresa_Orh As Int16 'classDB.int16'
    Private _Obra_Orh As String 'classDB.string'
    Private _Tomador_Orh As Byte 'classDB.byte'
    ''' <summary>
    ''' Under the empty constructor the Integer? and Byte? fields start as Nothing, while the plain
    ''' value fields start at 0 or False.
    ''' </summary>
    Private _CodPesTom_Orh As Integer? 'classDB.int32'
    Private _CodGPS_Orh As String 'classDB.string'
    Private _CnpjCei_Orh As String 'classDB.string'
    Private _EmpresaProc_Orh As Int16 'classDB.int16'
    Private _ObraProc_Orh As String 'classDB.string'
    Private _Desoneracao_Orh As Boolean 'classDB.boolean'
    Private _TipoCAEPF_Orh As Byte? 'classDB.byte'
    Private _TipoLotacaoTrib_Orh As String 'classDB.string'
    Private _EmpContratante_Orh As Integer? 'classDB.int32'
    Private _EmpProprietario_Orh As Integer? 'classDB.int32'
    Private _IndSubstPatrObra_Orh As Byte? 'classDB.byte'

End Class
