' Models one DNCR output as a header record, register-40 detail records and a footer, and names
' the output file from the header's start date. The header, footer and DetalheReg40 exist from
' construction, while ListaReg40 is filled only through AdicionarReg40.
Imports System.Collections.Generic
Imports Talledex.UAU.Comp

<Microsoft.VisualBasic.ComClass()>
Public Class DNCR

    Inherits Comp.EstruturaBase

    ''' <summary>
    ''' This starts as Nothing and is a separate list from DetalheReg40. AdicionarReg40 creates it
    ''' when it is still Nothing.
    ''' </summary>
    Private _listaReg40 As List(Of Reg40DNCR)

    Public Property Cabecalho As New Reg10DNCR
    Public Property DetalheReg40 As List(Of Reg40DNCR) = New List(Of Reg40DNCR)
    Public Property Rodape As New Reg90DNCR

    Public Property ListaReg40 As List(Of Reg40DNCR)
        Get
            Return _listaReg40
        End Get
        Set(value As List(Of Reg40DNCR))
            _listaReg40 = value
        End Set
    End Property

    ''' <summary>
    ''' A Nothing argument is skipped without error.
    ''' </summary>
    Public Sub AdicionarReg40(ByVal registro As Reg40DNCR)
        If (registro IsNot Nothing) Then
            If (ListaReg40 Is Nothing) Then
                ListaReg40 = New List(Of Reg40DNCR)
            End If
            ListaReg40.Add(registro)
        End If
    End Sub

    Public Overrides ReadOnly Property getNomeArquivo As String
        Get
            ' Cabecalho.DataInicio must already hold its value before the name is read.
            Return Me.Cabecalho.DataInicio.Valor.ToString() & "_DNCR.txt"
        End Get
    End Property

End Class
