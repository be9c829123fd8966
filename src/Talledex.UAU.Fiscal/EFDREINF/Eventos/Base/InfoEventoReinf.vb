' Holds one catalogue entry for an EFD-Reinf event as Evento builds it: numeric code, event code
' string, description, model type and enum value, all set by the constructor. Codigo, CodigoEvento
' and Descricao are read-only. ClasseEvento and EventoID can be reassigned and are hidden from COM
' clients.
Imports Talledex.UAU.Fiscal.Certificado
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores

Namespace EFDREINF.Eventos.Base
<Microsoft.VisualBasic.ComClass()> Public Class InfoEventoReinf

    Private _codigo As Integer
    Private _codigoEvento As String
    Private _descricao As String
    Private _ClasseEvento As Type
    Private _EventoID As EnEventoREINF

    Sub New(codigo As Integer, codigoEvento As String, descricao As String, classeEvento As Type, ByVal eventoID As EnEventoREINF)

        _codigo = codigo
        _codigoEvento = codigoEvento
        _descricao = descricao
        _ClasseEvento = classeEvento
        _EventoID = eventoID

    End Sub

    ReadOnly Property Codigo As Integer
        Get
            Return _codigo
        End Get
    End Property

    ReadOnly Property CodigoEvento As String
        Get
            Return _codigoEvento
        End Get
    End Property

    ReadOnly Property Descricao As String
        Get
            Return _descricao
        End Get
    End Property

    ''' <summary>
    ''' Setting this changes the object that the owning Evento keeps in its list, because GetInfo
    ''' and GetInfoPorCodigo return that list's own instance. Every later lookup on the same Evento
    ''' sees the change.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Property ClasseEvento As Type
        Set(value As Type)
            _ClasseEvento = value
        End Set
        Get
            Return _ClasseEvento
        End Get
    End Property

    <System.Runtime.InteropServices.ComVisible(False)> Public Property EventoID As EnEventoREINF
        Set(value As EnEventoREINF)
            _EventoID = value
        End Set
        Get
            Return _EventoID
        End Get
    End Property

End Class
End Namespace
