' Holds six values in protected backing fields behind Overridable properties, with no logic beyond
' storing and returning them. Three of the fields are Nullable, so their getters work only after
' assignment, either one at a time or through the full constructor. ColumnNames lazily creates and
' then reuses one helper object per instance, and the AutoDual attribute exposes the public
' members to COM clients.
Option Strict On
Option Explicit On

Imports System
Imports Talledex.UAU.DAL


''' <summary>
''' Objetivo: Representar a tabela Calculo_Reajuste
''' </summary>

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CalculoReajusteInfo
    Inherits Talledex.UAU.DAL.Info

    Protected _NumCapRH_CalReaj As Integer
    Protected _DataFolha_CalReaj As DateTime
    ''' <summary>
    ''' Nullable fields start without a value. On a new parameterless instance, reading
    ''' ValLiquido_CalReaj, DataCad_CalReaj or NumMovF_CalReaj raises InvalidOperationException,
    ''' whereas NumCapRH_CalReaj reads 0.
    ''' </summary>
    Protected _ValLiquido_CalReaj As Nullable(Of Double)
    Protected _UsrCad_CalReaj As String
    Protected _DataCad_CalReaj As Nullable(Of DateTime)
    Protected _NumMovF_CalReaj As Nullable(Of Integer)


    Public Sub New()
    End Sub
    ''' <summary>
    ''' Every argument is non-nullable, so after this constructor all three Nullable fields hold
    ''' values and every getter returns. Me. distinguishes each property from the parameter of the
    ''' same name.
    ''' </summary>
    Public Sub New(ByVal NumCapRH_CalReaj As Integer, ByVal DataFolha_CalReaj As DateTime, ByVal ValLiquido_CalReaj As Double, ByVal UsrCad_CalReaj As String, ByVal DataCad_CalReaj As DateTime, ByVal NumMovF_CalReaj As Integer)

        Me.NumCapRH_CalReaj = NumCapRH_CalReaj
        Me.DataFolha_CalReaj = DataFolha_CalReaj
        Me.ValLiquido_CalReaj = ValLiquido_CalReaj
        Me.UsrCad_CalReaj = UsrCad_CalReaj
        Me.DataCad_CalReaj = DataCad_CalReaj
        Me.NumMovF_CalReaj = NumMovF_CalReaj
    End Sub

    Public Overridable Property NumCapRH_CalReaj() As Integer
        Get
            Return _NumCapRH_CalReaj
        End Get
        Set(ByVal Value As Integer)
            Me._NumCapRH_CalReaj = Value
        End Set
    End Property

    Public Overridable Property DataFolha_CalReaj() As DateTime
        Get
            Return _DataFolha_CalReaj
        End Get
        Set(ByVal Value As DateTime)
            Me._DataFolha_CalReaj = Value
        End Set
    End Property

    Public Overridable Property ValLiquido_CalReaj() As Double
        Get
            ' Reads .Value with no HasValue check, so an unset value throws.
            Return _ValLiquido_CalReaj.Value
        End Get
        Set(ByVal Value As Double)
            Me._ValLiquido_CalReaj = Value
        End Set
    End Property

    Public Overridable Property UsrCad_CalReaj() As String
        Get
            Return _UsrCad_CalReaj
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_CalReaj = Value
        End Set
    End Property

    Public Overridable Property DataCad_CalReaj() As DateTime
        Get
            Return _DataCad_CalReaj.Value
        End Get
        Set(ByVal Value As DateTime)
            Me._DataCad_CalReaj = Value
        End Set
    End Property

    Public Overridable Property NumMovF_CalReaj() As Integer
        Get
            Return _NumMovF_CalReaj.Value
        End Get
        Set(ByVal Value As Integer)
            Me._NumMovF_CalReaj = Value
        End Set
    End Property

    Private bdb As _CalculoReajuste.CalculoReajusteColumnNames

    ''' <summary>
    ''' Builds the _CalculoReajuste.CalculoReajusteColumnNames object on the first call and returns
    ''' that same object afterwards for this instance.
    ''' </summary>
    Public Function ColumnNames() As _CalculoReajuste.CalculoReajusteColumnNames
        If (bdb Is Nothing) Then
            bdb = New _CalculoReajuste.CalculoReajusteColumnNames
        End If
        Return bdb
    End Function

End Class
