' Holds one DAPI file's records (header reg00, a Reg10 list, named Reg10 fields and a Reg99
' trailer) and names the output from the header's month and year.
Imports Talledex.UAU.Fiscal.DIEF
<ComClass()>
Public Class DAPI
Inherits DIEFbase

Private reg10value As List(Of Reg10)
Private reg99value As Reg99

Property Reg10CList As List(Of Reg10)
    Get
        Return reg10value
    End Get
    Set(value As List(Of Reg10))
        reg10value = value
    End Set
End Property

Property Reg99 As Reg99
    Get
        Return reg99value
    End Get
    Set(value As Reg99)
        reg99value = value
    End Set
End Property

Public Overrides ReadOnly Property getNomeArquivo As String
    Get
        ' Mes 7 and Ano 99 give 7_99DAPI.txt; nothing separates the year from DAPI.
        Return (reg00.Mes.Valor & "_" & reg00.Ano.Valor & "DAPI.txt")
    End Get
End Property

#Region "CAMPOS REG10"
''' <summary>
''' This class never adds these named Reg10 instances to Reg10CList.
''' </summary>
Public campo71 As New Reg10
Public campo72 As New Reg10
Public campo74 As New Reg10
Public campo75 As New Reg10
Public reg00 As New Reg00
Public campo87 As New Reg10
Public campo88 As New Reg10
Public campo89 As New Reg10
Public campo91 As New Reg10
Public campo92 As New Reg10
Public campo93 As New Reg10
Public campo94 As New Reg10
Public campo96 As New Reg10
Public campo97 As New Reg10
#End Region

Sub New()
    ' The empty list lets callers Add at once; Reg99 stays Nothing until it is set.
    Reg10CList = New List(Of Reg10)
End Sub
End Class
