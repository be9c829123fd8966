' Carries one work schedule with its fixed-week entries and the distinct work shifts those entries
' reference, exposed to COM through the nested _HorarioTrabalhoDTO interface. The schedule is set
' through HorarioTrabalho or the HorarioTrabalhoDTO method, and GrupoJornadaQuadro derives the
' week type from it. AddHorarioSemana fills both lists together: it appends an entry and, loading
' its shift from the repository, records that shift once. Replacing ListaSemanaFixa through its
' setter leaves ListaJornadaTrabalho untouched, so the lists stay in step only when entries arrive
' through AddHorarioSemana.
Imports Talledex.UAU.Repositorio
Imports System
Imports System.Collections.Generic
''' <summary>
''' ClassInterfaceType.None exposes only interface members to COM, so ListaJornadaTrabalho, which
''' the interface lacks, is visible to .NET callers only.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)>
Public Class HorarioTrabalhoDTO
    Implements _HorarioTrabalhoDTO

    Private ListaSemanaFixaValue As New List(Of HorarioSemanaFixaInfo)
    Public Property ListaSemanaFixa() As List(Of HorarioSemanaFixaInfo) Implements _HorarioTrabalhoDTO.ListaSemanaFixa
        Get
            Return ListaSemanaFixaValue
        End Get
        Set(ByVal value As List(Of HorarioSemanaFixaInfo))
            ListaSemanaFixaValue = value
        End Set
    End Property

    Private HorarioTrabalhoValue As New HorarioTrabalhoInfo
    Public Property HorarioTrabalho() As HorarioTrabalhoInfo Implements _HorarioTrabalhoDTO.HorarioTrabalho
        Get
            Return HorarioTrabalhoValue
        End Get
        Set(ByVal Value As HorarioTrabalhoInfo)
            HorarioTrabalhoValue = Value
        End Set
    End Property

    Private UsuarioLogadoValue As String
    Public Property UsuarioLogado() As String Implements _HorarioTrabalhoDTO.UsuarioLogado
        Get
            Return UsuarioLogadoValue
        End Get
        Set(ByVal Value As String)
            UsuarioLogadoValue = Value
        End Set
    End Property

    ''' <summary>
    ''' Filled only by AddHorarioSemana, which adds at most one entry per NumJorn_JorTr.
    ''' </summary>
    Private _ListaJornadaTrabalho As New List(Of JornadaTrabalhoInfo)
    Public ReadOnly Property ListaJornadaTrabalho() As List(Of JornadaTrabalhoInfo)
        Get
            Return _ListaJornadaTrabalho
        End Get
    End Property
    Public Sub AddHorarioSemana(ByVal obj As HorarioSemanaFixaInfo) Implements _HorarioTrabalhoDTO.AddHorarioSemana

        Try

            Dim JT As New JornadaTrabalho
            ' The entry is added before the shift lookup, so it stays even when no shift is found;
            ' going through the property means a list assigned via ListaSemanaFixa receives it.
            ListaSemanaFixa.Add(obj)
            ' Example: adding two entries whose NumJorTr_HorSF is 5 leaves two items in
            ' ListaSemanaFixa but one shift 5 in ListaJornadaTrabalho.
            If JT.LoadByPrimaryKey(obj.NumJorTr_HorSF) Then

                If Not _ListaJornadaTrabalho.Exists(Function(j) j.NumJorn_JorTr = obj.NumJorTr_HorSF) Then
                    _ListaJornadaTrabalho.Add(JT.GetInfoData)
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' An ordinary Sub named like the class, not a constructor, so it runs only when called after
    ''' creation; it has the same effect as the HorarioTrabalho setter.
    ''' </summary>
    Public Sub HorarioTrabalhoDTO(ByVal horarioTrabalho As HorarioTrabalhoInfo) Implements _HorarioTrabalhoDTO.HorarioTrabalhoDTO
        HorarioTrabalhoValue = horarioTrabalho
    End Sub

    Public ReadOnly Property GrupoJornadaQuadro() As GerJornadaDeTrabalho.EnGrupoJornada Implements _HorarioTrabalhoDTO.GrupoJornadaQuadro
        Get

            If IsNothing(HorarioTrabalhoValue) Then
                Return GerJornadaDeTrabalho.EnGrupoJornada.NaoSelecionado
            Else

                ' TipoJorna_HorTr 0 maps to SemanaVariavel, 1 to SemanaFixa, and any other value,
                ' for example 2, to NaoSelecionado.
                Select Case HorarioTrabalhoValue.TipoJorna_HorTr
                    Case 0
                        Return GerJornadaDeTrabalho.EnGrupoJornada.SemanaVariavel

                    Case 1
                        Return GerJornadaDeTrabalho.EnGrupoJornada.SemanaFixa
                    Case Else
                        Return GerJornadaDeTrabalho.EnGrupoJornada.NaoSelecionado
                End Select

            End If

        End Get

    End Property

    <System.Runtime.InteropServices.ComVisible(True)>
    Public Interface _HorarioTrabalhoDTO
        ''' <summary>
        ''' DispIds are not in declaration order; COM callers identify members by these numbers, not
        ''' by their position.
        ''' </summary>
        <System.Runtime.InteropServices.DispId(2)>
        Property HorarioTrabalho() As HorarioTrabalhoInfo
        <System.Runtime.InteropServices.DispId(1)>
        Property ListaSemanaFixa() As List(Of HorarioSemanaFixaInfo)
        <System.Runtime.InteropServices.DispId(3)>
        Property UsuarioLogado() As String
        <System.Runtime.InteropServices.DispId(4)>
        Sub AddHorarioSemana(ByVal obj As HorarioSemanaFixaInfo)
        <System.Runtime.InteropServices.DispId(5)>
        Sub HorarioTrabalhoDTO(ByVal horarioTrabalho As HorarioTrabalhoInfo)
        <System.Runtime.InteropServices.DispId(6)>
        ReadOnly Property GrupoJornadaQuadro() As GerJornadaDeTrabalho.EnGrupoJornada

    End Interface

End Class
