' Carries one hybrid boleto record, combining bank and slip numbers with the Pix transaction id,
' copy-and-paste payload and issuer key, plus registration date and user. Values enter through the
' full constructor or by setting properties after the parameterless one, and are read back
' unchanged; no validation or conversion happens here. Unlike the sibling info classes, the
' backing fields are Protected, so subclasses may read and write them directly, bypassing the
' overridable setters.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._BoletoHibrido

''' <summary>
''' AutoDual exposes a dual COM class interface generated from the public members, so their order
''' and signatures form part of the COM contract.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class BoletoHibridoInfo
    Inherits Info

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Each value is routed through its overridable property, so overrides in a subclass run during
    ''' construction; Short, Long and Integer parameters match the Int16, Int64 and Int32 properties
    ''' exactly, so no narrowing happens.
    ''' </summary>
    Public Sub New(ByVal ID_bhc As Long, _
                   ByVal Banco_bhc As Short, _
                   ByVal SeuNum_bhc As Long, _
                   ByVal TxId_bhc As String, _
                   ByVal PixCopiaCola_bhc As String, _
                   ByVal ChavePixEmissor_bhc As String, _
                   ByVal DataCadastro_bhc As Date, _
                   ByVal UsuarioCadastro_bhc As String, _
                   ByVal ClienteBol_bhc As Integer, _
                   ByVal EmpresaPixEmissor_bhc As Short, _
                   ByVal NumPadraoCob__bhc As Integer)
        MyBase.New
        Me.ID_bhc = ID_bhc
        Me.Banco_bhc = Banco_bhc
        Me.SeuNum_bhc = SeuNum_bhc
        Me.TxId_bhc = TxId_bhc
        Me.PixCopiaCola_bhc = PixCopiaCola_bhc
        Me.ChavePixEmissor_bhc = ChavePixEmissor_bhc
        Me.DataCadastro_bhc = DataCadastro_bhc
        Me.UsuarioCadastro_bhc = UsuarioCadastro_bhc
        Me.ClienteBol_bhc = ClienteBol_bhc
        Me.EmpresaPixEmissor_bhc = EmpresaPixEmissor_bhc
        Me.NumPadraoCob__bhc = NumPadraoCob__bhc
    End Sub



    ''' <summary>
    ''' Protected rather than Private: derived classes can change this and the other backing fields
    ''' without going through the property setters, so any logic placed in an overridden setter can
    ''' be skipped.
    ''' </summary>
    Protected _ID_bhc As int64
    Public Overridable Property ID_bhc() As int64
        Get
            Return _ID_bhc        
        End Get
        Set(ByVal Value As int64)
            _ID_bhc = Value
        End Set
    End Property



    Protected _Banco_bhc As int16
    Public Overridable Property Banco_bhc() As int16
        Get
            Return _Banco_bhc        
        End Get
        Set(ByVal Value As int16)
            _Banco_bhc = Value
        End Set
    End Property



    Protected _SeuNum_bhc As int64
    Public Overridable Property SeuNum_bhc() As int64
        Get
            Return _SeuNum_bhc        
        End Get
        Set(ByVal Value As int64)
            _SeuNum_bhc = Value
        End Set
    End Property



    Protected _TxId_bhc As string
    Public Overridable Property TxId_bhc() As string
        Get
            Return _TxId_bhc        
        End Get
        Set(ByVal Value As string)
            _TxId_bhc = Value
        End Set
    End Property



    Protected _PixCopiaCola_bhc As string
    Public Overridable Property PixCopiaCola_bhc() As string
        Get
            Return _PixCopiaCola_bhc        
        End Get
        Set(ByVal Value As string)
            _PixCopiaCola_bhc = Value
        End Set
    End Property



    Protected _ChavePixEmissor_bhc As string
    Public Overridable Property ChavePixEmissor_bhc() As string
        Get
            Return _ChavePixEmissor_bhc        
        End Get
        Set(ByVal Value As string)
            _ChavePixEmissor_bhc = Value
        End Set
    End Property



    ''' <summary>
    ''' A plain DateTime, so an object built with the parameterless constructor reports
    ''' DateTime.MinValue (1 January 0001) here until a value is assigned, rather than throwing.
    ''' </summary>
    Protected _DataCadastro_bhc As DateTime
    Public Overridable Property DataCadastro_bhc() As date
        Get
            Return _DataCadastro_bhc        
        End Get
        Set(ByVal Value As Date)
            _DataCadastro_bhc = Value
        End Set
    End Property



    Protected _UsuarioCadastro_bhc As string
    Public Overridable Property UsuarioCadastro_bhc() As string
        Get
            Return _UsuarioCadastro_bhc        
        End Get
        Set(ByVal Value As string)
            _UsuarioCadastro_bhc = Value
        End Set
    End Property



    Protected _ClienteBol_bhc As int32
    Public Overridable Property ClienteBol_bhc() As int32
        Get
            Return _ClienteBol_bhc        
        End Get
        Set(ByVal Value As int32)
            _ClienteBol_bhc = Value
        End Set
    End Property



    Protected _EmpresaPixEmissor_bhc As int16
    Public Overridable Property EmpresaPixEmissor_bhc() As int16
        Get
            Return _EmpresaPixEmissor_bhc        
        End Get
        Set(ByVal Value As int16)
            _EmpresaPixEmissor_bhc = Value
        End Set
    End Property



    ''' <summary>
    ''' The doubled underscore is part of the name; the property, the constructor parameter and this
    ''' field all spell it the same way.
    ''' </summary>
    Protected _NumPadraoCob__bhc As int32
    Public Overridable Property NumPadraoCob__bhc() As int32
        Get
            Return _NumPadraoCob__bhc        
        End Get
        Set(ByVal Value As int32)
            _NumPadraoCob__bhc = Value
        End Set
    End Property


#Region " Column Names Singleton "

    Private _colNames As _BoletoHibrido.BoletoHibridoColumnNames

    ''' <summary>
    ''' Lazy per-instance cache: the first call creates the column-name object, later calls on the
    ''' same object return it, and a different info instance creates its own.
    ''' </summary>
    Public Function ColumnNames() As BoletoHibridoColumnNames
        If _colNames Is Nothing Then
            _colNames = New _BoletoHibrido.BoletoHibridoColumnNames()
        End If
        Return _colNames
    End Function
#End Region

End Class
