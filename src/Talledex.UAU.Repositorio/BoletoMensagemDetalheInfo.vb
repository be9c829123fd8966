' Holds one detail-message line attached to a boleto, keyed by bank, slip number and a byte-sized
' line number, with the message text and a field-value string. Values are set through the
' constructor or the overridable properties and returned as stored, and ColumnNames supplies a
' lazily created column-name object for this entity.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._BoletoMensagemDetalhe

''' <summary>
''' AutoDual makes these public members visible to COM clients through a dual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class BoletoMensagemDetalheInfo
    Inherits Info

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigns via the properties, so a subclass overriding a setter sees these values; Num_bmd's
    ''' Byte type caps the line number at 255.
    ''' </summary>
    Public Sub New(ByVal BancoBol_bmd As Short, _
                   ByVal SeuNumBol_bmd As Long, _
                   ByVal Num_bmd As Byte, _
                   ByVal Mensagem_bmd As String, _
                   ByVal CampoValor_bmd As String)
        MyBase.New
        Me.BancoBol_bmd = BancoBol_bmd
        Me.SeuNumBol_bmd = SeuNumBol_bmd
        Me.Num_bmd = Num_bmd
        Me.Mensagem_bmd = Mensagem_bmd
        Me.CampoValor_bmd = CampoValor_bmd
    End Sub



    Private _BancoBol_bmd As int16
    Public Overridable Property BancoBol_bmd() As int16
        Get
            Return _BancoBol_bmd        
        End Get
        Set(ByVal Value As int16)
            _BancoBol_bmd = Value
        End Set
    End Property



    Private _SeuNumBol_bmd As int64
    Public Overridable Property SeuNumBol_bmd() As int64
        Get
            Return _SeuNumBol_bmd        
        End Get
        Set(ByVal Value As int64)
            _SeuNumBol_bmd = Value
        End Set
    End Property



    Private _Num_bmd As Byte
    Public Overridable Property Num_bmd() As byte
        Get
            Return _Num_bmd        
        End Get
        Set(ByVal Value As byte)
            _Num_bmd = Value
        End Set
    End Property



    Private _Mensagem_bmd As string
    Public Overridable Property Mensagem_bmd() As string
        Get
            Return _Mensagem_bmd        
        End Get
        Set(ByVal Value As string)
            _Mensagem_bmd = Value
        End Set
    End Property



    Private _CampoValor_bmd As string
    Public Overridable Property CampoValor_bmd() As string
        Get
            Return _CampoValor_bmd        
        End Get
        Set(ByVal Value As string)
            _CampoValor_bmd = Value
        End Set
    End Property


#Region " Column Names Singleton "

    Private _colNames As _BoletoMensagemDetalhe.BoletoMensagemDetalheColumnNames

    ''' <summary>
    ''' Creates the column-name object only on the first call and reuses it for later calls on the
    ''' same instance; the field is not Shared, so instances do not share it.
    ''' </summary>
    Public Function ColumnNames() As BoletoMensagemDetalheColumnNames
        If _colNames Is Nothing Then
            _colNames = New _BoletoMensagemDetalhe.BoletoMensagemDetalheColumnNames()
        End If
        Return _colNames
    End Function
#End Region

End Class
