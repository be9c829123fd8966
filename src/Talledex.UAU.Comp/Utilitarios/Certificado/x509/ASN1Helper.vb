' Parses a raw byte buffer into a list of TAG objects as soon as it is constructed, walking from
' offset zero to the end; callers read the result through TagList.
Imports System.Runtime.InteropServices

Namespace Utilitarios.Certificado.x509
<ComVisible(False)> _
Public Class ASN1Helper

    Private _rawdata As Byte()
    Public TagList As List(Of TAG)
    Sub New(ByRef rawdata As Byte())
        _rawdata = rawdata
        TagList = New List(Of TAG)
        Call LoadTagList()
    End Sub

    Private Function LoadTagList() As Boolean
        Dim y As Integer = 0
        ' The loop never changes y itself, so it only ends if each TAG constructor moves y past
        ' the bytes it read.
        Do While y < _rawdata.Length
            Dim tag As TAG = New TAG(_rawdata, y)
            If Not tag Is Nothing Then
                TagList.Add(tag)
            End If
        Loop
        Return False
    End Function

End Class

End Namespace
