' Extends ItensNotaFiscalEntProdutoInfo with nine String properties, each a plain holder starting
' as Nothing, plus two reflection helpers that work on the base type's non-public fields by column
' name. SetColumnNullBase clears a field and IsColumnNullBase tests one; they share only the
' naming rule "_" & columnName, so a caller may use them in any order. The class is exposed to COM
' through an AutoDual interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio

<Classinterface(ClassInterfaceType.AutoDual)> _
Public Class ItensNotaFiscalEntProdutoInfoExt
    Inherits ItensNotaFiscalEntProdutoInfo


    Private DescricaoPis_stValue As String
    Private DescricaoCofins_stValue As String
    Private DescricaoIcms_stValue As String
    Private Descr_nopValue As String
    Private DescricaoIPI_stValue As String
    Private Descr_apiValue As String
    Private DescricaoCSOSN_stValue As String
    Private STCBSDesc_stValue As String
    Private CTCBSDesc_stValue As String

    Public Sub New()

    End Sub

    Public Property DescricaoPis_st() As String
        Get
            Return DescricaoPis_stValue
        End Get
        Set(ByVal Value As String)
            DescricaoPis_stValue = Value
        End Set
    End Property

    Public Property DescricaoCofins_st() As String
        Get
            Return DescricaoCofins_stValue
        End Get
        Set(ByVal Value As String)
            DescricaoCofins_stValue = Value
        End Set
    End Property

    Public Property DescricaoIcms_st() As String
        Get
            Return DescricaoIcms_stValue
        End Get
        Set(ByVal Value As String)
            DescricaoIcms_stValue = Value
        End Set
    End Property

    Public Property Descr_nop() As String
        Get
            Return Descr_nopValue
        End Get
        Set(ByVal Value As String)
            Descr_nopValue = Value
        End Set
    End Property

    Public Property DescricaoIPI_st() As String
        Get
            Return DescricaoIPI_stValue
        End Get
        Set(ByVal Value As String)
            DescricaoIPI_stValue = Value
        End Set
    End Property

    Public Property Descr_api() As String
        Get
            Return Descr_apiValue
        End Get
        Set(ByVal Value As String)
            Descr_apiValue = Value
        End Set
    End Property

    Public Property DescricaoCSOSN_st() As String
        Get
            Return DescricaoCSOSN_stValue
        End Get
        Set(ByVal Value As String)
            DescricaoCSOSN_stValue = Value
        End Set
    End Property

    Public Property STCBSDesc_st() As String
        Get
            Return STCBSDesc_stValue
        End Get
        Set(ByVal Value As String)
            STCBSDesc_stValue = Value
        End Set
    End Property
    Public Property CTCBSDesc_st() As String
        Get
            Return CTCBSDesc_stValue
        End Get
        Set(ByVal Value As String)
            CTCBSDesc_stValue = Value
        End Set
    End Property
    ''' <summary>
    ''' The branch tests FieldType.Name, which is "Int64" only for a plain Long; a Nullable(Of Long)
    ''' field has the name "Nullable`1" and goes to the Else branch. Example: for columnName "Num",
    ''' a Long field _Num becomes CLng(Nothing), that is 0, while a Long? field _Num becomes
    ''' Nothing.
    ''' </summary>
    Public Sub SetColumnNullBase(ByVal columnName As String)
        ' Me.GetType() is the runtime type, so if this class is subclassed, the lookup lands on
        ' this class rather than on ItensNotaFiscalEntProdutoInfo.
        Dim fi = (Me.GetType().BaseType.GetField("_" & columnName, System.Reflection.BindingFlags.Instance _
                                                                            Or System.Reflection.BindingFlags.NonPublic))
        If fi.FieldType.Name = "Int64" Then

            fi.SetValue(Me, CLng(Nothing))
        Else
            fi.SetValue(Me, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' GetValue boxes the field's value, so a plain Long field always reads as not null, even right
    ''' after SetColumnNullBase stored 0 in it; only reference-type fields, or Nullable fields
    ''' holding no value, give True.
    ''' </summary>
    Public Function IsColumnNullBase(ByVal columnName As String) As Boolean
        If IsNothing(Me.GetType().BaseType.GetField("_" & columnName, System.Reflection.BindingFlags.Instance _
                                                                        Or System.Reflection.BindingFlags.NonPublic).GetValue(Me)) Then
            Return True
        Else
            Return False
        End If
    End Function


End Class
