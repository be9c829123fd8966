' Holds one customer statement option: a Byte field code, a Boolean value and a Byte view code.
' Each is set by the constructor or a property setter and read back unchanged. ColumnNames returns
' one column-name object per instance, created lazily.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL


''' <summary>
''' One customer statement option. Campo_cec and TipoVisao_cec are Byte codes from 0 to 255, and
''' Valor_cec is False until set.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ConfiguracaoExtratoClienteInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Converting a value outside 0 to 255 with CByte raises OverflowException.
    ''' </summary>
    Private _Campo_cec As Byte
    Private _Valor_cec As Boolean
    Private _TipoVisao_cec As Byte


    ''' <summary>
    ''' Leaves Campo_cec and TipoVisao_cec at 0 and Valor_cec at False.
    ''' </summary>
    Public Sub New()
    End Sub


    Public Sub New(ByVal Campo_cec As Byte, ByVal Valor_cec As Boolean, ByVal TipoVisao_cec As Byte)

        ' Assigns through the Overridable setters, so a derived class that overrides one sees
        ' these values.
        Me.Campo_cec = Campo_cec
        Me.Valor_cec = Valor_cec
        Me.TipoVisao_cec = TipoVisao_cec

    End Sub


    Public Overridable Property Campo_cec() As Byte
        Get
            Return _Campo_cec
        End Get

        Set(ByVal Value As Byte)
            _Campo_cec = Value
        End Set

    End Property


    Public Overridable Property Valor_cec() As Boolean
        Get
            Return _Valor_cec
        End Get

        Set(ByVal Value As Boolean)
            _Valor_cec = Value
        End Set

    End Property


    Public Overridable Property TipoVisao_cec() As Byte
        Get
            Return _TipoVisao_cec
        End Get

        Set(ByVal Value As Byte)
            _TipoVisao_cec = Value
        End Set

    End Property


    ''' <summary>
    ''' Nothing until the first ColumnNames call. That first call stores the object that all later
    ''' calls return.
    ''' </summary>
    Private _ColumnNames As _ConfiguracaoExtratoCliente.ConfiguracaoExtratoClienteColumnNames

    Public Function ColumnNames() As _ConfiguracaoExtratoCliente.ConfiguracaoExtratoClienteColumnNames

        ' Creates the column-name object on first use. Every later call reuses the same one.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ConfiguracaoExtratoCliente.ConfiguracaoExtratoClienteColumnNames
        End If

        Return _ColumnNames

    End Function


End Class
