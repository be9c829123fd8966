' Holds one record of nine columns in plain get/set properties, filled field by field or all at
' once through the constructor, and exposed to COM through an AutoDual interface. No field is
' Nullable, so every property can be read at any time. After the empty constructor they return 0,
' False, DateTime.MinValue or Nothing. ColumnNames supplies a column-names object from the DAL
' namespace, built on first use and kept per instance.
Imports System
Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CapRHEstagiarioInfo
    Inherits Info

    ''' <summary>
    ''' These are plain value-type fields, so an unset value cannot be told apart from a real 0,
    ''' False or DateTime.MinValue. Code that needs that distinction must track it separately.
    ''' </summary>
    Protected _Num_CapRhEst As Int32
    Protected _NatEstagio_CapRhEst As Boolean
    Protected _NivEstagio_CapRhEst As Byte
    Protected _AreaAtuacao_CapRhEst As String
    Protected _NrApol_CapRhEst As String
    ''' <summary>
    ''' With the empty constructor this stays at DateTime.MinValue until assigned. Code reading it
    ''' should treat that value as "not filled" only if the rest of the program does the same.
    ''' </summary>
    Protected _DtPrevTerm_CapRhEst As System.DateTime
    Protected _InstEnsino_CapRhEst As Int32
    Protected _DataAlt_CapRhEst As System.DateTime
    Protected _UsrAlt_CapRhEst As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Every argument is stored through the Overridable properties. A subclass that overrides a
    ''' setter has that override run during this constructor, before its own constructor body.
    ''' </summary>
    Public Sub New(ByVal Num_CapRhEst As Int32, ByVal NatEstagio_CapRhEst As Boolean, ByVal NivEstagio_CapRhEst As Byte, ByVal AreaAtuacao_CapRhEst As String, ByVal NrApol_CapRhEst As String, ByVal DtPrevTerm_CapRhEst As System.DateTime, ByVal InstEnsino_CapRhEst As Int32, ByVal DataAlt_CapRhEst As System.DateTime, ByVal UsrAlt_CapRhEst As String)
        MyBase.New()
        Me.Num_CapRhEst = Num_CapRhEst
        Me.NatEstagio_CapRhEst = NatEstagio_CapRhEst
        Me.NivEstagio_CapRhEst = NivEstagio_CapRhEst
        Me.AreaAtuacao_CapRhEst = AreaAtuacao_CapRhEst
        Me.NrApol_CapRhEst = NrApol_CapRhEst
        Me.DtPrevTerm_CapRhEst = DtPrevTerm_CapRhEst
        Me.InstEnsino_CapRhEst = InstEnsino_CapRhEst
        Me.DataAlt_CapRhEst = DataAlt_CapRhEst
        Me.UsrAlt_CapRhEst = UsrAlt_CapRhEst
    End Sub

    Public Overridable Property Num_CapRhEst() As Int32
        Get
            Return _Num_CapRhEst
        End Get
        Set(ByVal value As Int32)
            _Num_CapRhEst = value
        End Set
    End Property

    Public Overridable Property NatEstagio_CapRhEst() As Boolean
        Get
            Return _NatEstagio_CapRhEst
        End Get
        Set(ByVal value As Boolean)
            _NatEstagio_CapRhEst = value
        End Set
    End Property

    Public Overridable Property NivEstagio_CapRhEst() As Byte
        Get
            Return _NivEstagio_CapRhEst
        End Get
        Set(ByVal value As Byte)
            _NivEstagio_CapRhEst = value
        End Set
    End Property

    Public Overridable Property AreaAtuacao_CapRhEst() As String
        Get
            Return _AreaAtuacao_CapRhEst
        End Get
        Set(ByVal value As String)
            _AreaAtuacao_CapRhEst = value
        End Set
    End Property

    Public Overridable Property NrApol_CapRhEst() As String
        Get
            Return _NrApol_CapRhEst
        End Get
        Set(ByVal value As String)
            _NrApol_CapRhEst = value
        End Set
    End Property

    Public Overridable Property DtPrevTerm_CapRhEst() As System.DateTime
        Get
            Return _DtPrevTerm_CapRhEst
        End Get
        Set(ByVal value As System.DateTime)
            _DtPrevTerm_CapRhEst = value
        End Set
    End Property

    Public Overridable Property InstEnsino_CapRhEst() As Int32
        Get
            Return _InstEnsino_CapRhEst
        End Get
        Set(ByVal value As Int32)
            _InstEnsino_CapRhEst = value
        End Set
    End Property

    Public Overridable Property DataAlt_CapRhEst() As System.DateTime
        Get
            Return _DataAlt_CapRhEst
        End Get
        Set(ByVal value As System.DateTime)
            _DataAlt_CapRhEst = value
        End Set
    End Property

    Public Overridable Property UsrAlt_CapRhEst() As String
        Get
            Return _UsrAlt_CapRhEst
        End Get
        Set(ByVal value As String)
            _UsrAlt_CapRhEst = value
        End Set
    End Property

    ''' <summary>
    ''' In VB, the Static local in this instance method lives as long as the instance. The first
    ''' call builds the column-names object, and every later call returns that same object.
    ''' </summary>
    Public Function ColumnNames() As _CapRHEstagiario.CapRHEstagiarioColumnNames
        Static oColumnNames As _CapRHEstagiario.CapRHEstagiarioColumnNames
        If oColumnNames Is Nothing Then
            oColumnNames = New _CapRHEstagiario.CapRHEstagiarioColumnNames()
        End If
        Return oColumnNames
    End Function

End Class
