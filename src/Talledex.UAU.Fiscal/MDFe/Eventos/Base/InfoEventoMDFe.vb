' Describes one MDF-e event with five values: an integer code, an event code string, a
' description, the Type of the matching event class and an enum identifier, all set through the
' constructor. The code, event code and description are read-only after construction. The Type and
' identifier can be reassigned and are kept off the COM interface.
Imports System.Runtime.InteropServices

Namespace MDFe.Eventos.Base
    <ComClass()>
    Public Class InfoEventoMDFe

        Private _codigo As Integer
        Private _codigoEvento As String
        Private _descricao As String
        Private _ClasseEvento As Type
        Private _EventoID As Enumeradores.EnMDFeGerais

        ''' <summary>
        ''' There is no parameterless constructor, so every instance must be given all five values.
        ''' Evento passes zeros and Nothing here to build its placeholder for a failed lookup.
        ''' </summary>
        Public Sub New(codigo As Integer, codigoEvento As String, descricao As String, classeEvento As Type, eventoID As Enumeradores.EnMDFeGerais)
            _codigo = codigo
            _codigoEvento = codigoEvento
            _descricao = descricao
            _ClasseEvento = classeEvento
            _EventoID = eventoID
        End Sub

        Public ReadOnly Property Codigo As Integer
            Get
                Return _codigo
            End Get
        End Property


        Public ReadOnly Property CodigoEvento As String
            Get
                Return _codigoEvento
            End Get
        End Property


        Public ReadOnly Property Descricao As String
            Get
                Return _descricao
            End Get
        End Property

        ''' <summary>
        ''' Hidden from COM, so only .NET callers can see or replace the event class and the
        ''' identifier.
        ''' </summary>
        <ComVisible(False)>
        Public Property ClasseEvento As Type
            Get
                Return _ClasseEvento
            End Get
            Set(value As Type)
                _ClasseEvento = value
            End Set
        End Property
        <ComVisible(False)>
        Public Property EventoID As Enumeradores.EnMDFeGerais
            Get
                Return _EventoID
            End Get
            Set(value As Enumeradores.EnMDFeGerais)
                _EventoID = value
            End Set
        End Property

    End Class

End Namespace
