' Carries records for eight kinds of structure data as plain value holders that COM clients can
' also use. Each class derives from DAL.Info and keeps one private backing field per value,
' exposed through an Overridable property. Each offers an empty constructor and a constructor that
' assigns every property through its setter. Some fields are Nullable while their properties are
' plain value types, so a value is wrapped on the way in and unwrapped on the way out. Each class
' also builds one column-names object on first request and hands back that same object afterwards;
' nothing here validates input or calls another class.
Imports Talledex.UAU.DAL

#Region "Estrutura"

''' <summary>
''' AutoDual makes COM generate a dual class interface from the public members, so COM clients can
''' call these properties by name or through the vtable. Because of that, adding, removing or
''' reordering public members changes the interface those clients were built against.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
 Public Class EstruturaConsultaInfo
    Inherits DAL.Info

    ''' <summary>
    ''' Every backing field of this class is a non-nullable value type or a String. An instance made
    ''' with the empty constructor therefore reads back zeros, Nothing strings and
    ''' DateTime.MinValue, and no read can fail.
    ''' </summary>
    Private _Num_etc As Integer
    Private _Nome_etc As String
    Private _Descr_etc As String
    Private _UsrCad_etc As String
    Private _DataCad_etc As DateTime
    Private _IntExt_etc As Byte

    ''' <summary>
    ''' Stays Nothing until ColumnNames is first called, and is never reset after that.
    ''' </summary>
    Private _EstruturaConsultaColumnNames As _EstruturaConsulta.EstruturaConsultaColumnNames

    Public Overridable Property Num_etc() As Integer
        Get
            Return Me._Num_etc
        End Get
        Set(ByVal Value As Integer)
            Me._Num_etc = Value
        End Set
    End Property
    Public Overridable Property Nome_etc() As String
        Get
            Return Me._Nome_etc
        End Get
        Set(ByVal Value As String)
            Me._Nome_etc = Value
        End Set
    End Property
    Public Overridable Property Descr_etc() As String
        Get
            Return Me._Descr_etc
        End Get
        Set(ByVal Value As String)
            Me._Descr_etc = Value
        End Set
    End Property
    Public Overridable Property UsrCad_etc() As String
        Get
            Return Me._UsrCad_etc
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_etc = Value
        End Set
    End Property
    ''' <summary>
    ''' Date in the sibling classes and DateTime here are the same .NET type, so the mixed spellings
    ''' change nothing.
    ''' </summary>
    Public Overridable Property DataCad_etc() As DateTime
        Get
            Return Me._DataCad_etc
        End Get
        Set(ByVal Value As DateTime)
            Me._DataCad_etc = Value
        End Set
    End Property
    Public Overridable Property IntExt_etc() As Byte
        Get
            Return Me._IntExt_etc
        End Get
        Set(ByVal Value As Byte)
            Me._IntExt_etc = Value
        End Set
    End Property


    ''' <summary>
    ''' Leaves every field at its type default, for callers that fill the properties one at a time.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties rather than the fields, so a subclass override of
    ''' any setter already runs during construction.
    ''' </summary>
    Public Sub New(ByVal Num_etc As Integer, ByVal Nome_etc As String, ByVal Descr_etc As String, ByVal UsrCad_etc As String, ByVal DataCad_etc As DateTime, ByVal IntExt_etc As Byte)
        With Me
            .Num_etc = Num_etc
            .Nome_etc = Nome_etc
            .Descr_etc = Descr_etc
            .UsrCad_etc = UsrCad_etc
            .DataCad_etc = DataCad_etc
            .IntExt_etc = IntExt_etc
        End With
    End Sub

    ''' <summary>
    ''' Creates the column-names object on the first call and returns that same instance on every
    ''' later call on this object. Separate Info instances each get their own.
    ''' </summary>
    Public Function ColumnNames() As _EstruturaConsulta.EstruturaConsultaColumnNames
        ' The Is Nothing test is what makes the creation happen once. Two threads making their
        ' first call at the same moment could each create one, and the last assignment is the one
        ' kept.
        If Me._EstruturaConsultaColumnNames Is Nothing Then Me._EstruturaConsultaColumnNames = New _EstruturaConsulta.EstruturaConsultaColumnNames

        Return Me._EstruturaConsultaColumnNames
    End Function

End Class

''' <summary>
''' Same COM exposure and layout as EstruturaConsultaInfo, but its three parent references and two
''' of its flags are held in Nullable fields.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
 Public Class EstruturaConsultaGeralInfo
    Inherits DAL.Info

    Private _NumEtc_ecg As Integer
    Private _NumCons_ecg As Integer
    Private _Num_ecg As Integer
    ''' <summary>
    ''' The three Pai fields and the two IntExt...Pai fields start with no value, and the remaining
    ''' fields start at zero.
    ''' </summary>
    Private _NumEcgPai_ecg As System.Nullable(Of Integer)
    Private _NumConsPai_ecg As System.Nullable(Of Integer)
    Private _NumEtcPai_ecg As System.Nullable(Of Integer)
    Private _IntExtCons_ecg As Byte
    Private _IntExtEstrut_ecg As Byte
    Private _IntExtConsPai_ecg As System.Nullable(Of Byte)
    Private _IntExtEstrutPai_ecg As System.Nullable(Of Byte)

    Private _EstruturaConsultaGeralColumnNames As _EstruturaConsultaGeral.EstruturaConsultaGeralColumnNames

    Public Overridable Property NumEtc_ecg() As Integer
        Get
            Return Me._NumEtc_ecg
        End Get
        Set(ByVal Value As Integer)
            Me._NumEtc_ecg = Value
        End Set
    End Property
    Public Overridable Property NumCons_ecg() As Integer
        Get
            Return Me._NumCons_ecg
        End Get
        Set(ByVal Value As Integer)
            Me._NumCons_ecg = Value
        End Set
    End Property
    Public Overridable Property Num_ecg() As Integer
        Get
            Return Me._Num_ecg
        End Get
        Set(ByVal Value As Integer)
            Me._Num_ecg = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter turns Nullable(Of Integer) into Integer with an implicit narrowing conversion,
    ''' which compiles only when Option Strict is Off. If the field has no value, VB raises
    ''' InvalidOperationException on that conversion. For example, New EstruturaConsultaGeralInfo()
    ''' followed by a read of NumEcgPai_ecg throws. Setting the property to 5 first makes the read
    ''' return 5.
    ''' </summary>
    Public Overridable Property NumEcgPai_ecg() As Integer
        Get
            Return Me._NumEcgPai_ecg
        End Get
        Set(ByVal Value As Integer)
            Me._NumEcgPai_ecg = Value
        End Set
    End Property
    ''' <summary>
    ''' Unwraps the Nullable field the same way as NumEcgPai_ecg: it throws while no value has been
    ''' assigned and returns the stored Integer once one has.
    ''' </summary>
    Public Overridable Property NumConsPai_ecg() As Integer
        Get
            Return Me._NumConsPai_ecg
        End Get
        Set(ByVal Value As Integer)
            Me._NumConsPai_ecg = Value
        End Set
    End Property
    Public Overridable Property NumEtcPai_ecg() As Integer
        Get
            Return Me._NumEtcPai_ecg
        End Get
        Set(ByVal Value As Integer)
            Me._NumEtcPai_ecg = Value
        End Set
    End Property
    Public Overridable Property IntExtCons_ecg() As Byte
        Get
            Return Me._IntExtCons_ecg
        End Get
        Set(ByVal Value As Byte)
            Me._IntExtCons_ecg = Value
        End Set
    End Property
    Public Overridable Property IntExtEstrut_ecg() As Byte
        Get
            Return Me._IntExtEstrut_ecg
        End Get
        Set(ByVal Value As Byte)
            Me._IntExtEstrut_ecg = Value
        End Set
    End Property
    ''' <summary>
    ''' Nullable(Of Byte) is unwrapped to Byte here. It throws InvalidOperationException while
    ''' unset, exactly like the Integer parent properties above.
    ''' </summary>
    Public Overridable Property IntExtConsPai_ecg() As Byte
        Get
            Return Me._IntExtConsPai_ecg
        End Get
        Set(ByVal Value As Byte)
            Me._IntExtConsPai_ecg = Value
        End Set
    End Property
    Public Overridable Property IntExtEstrutPai_ecg() As Byte
        Get
            Return Me._IntExtEstrutPai_ecg
        End Get
        Set(ByVal Value As Byte)
            Me._IntExtEstrutPai_ecg = Value
        End Set
    End Property


    ''' <summary>
    ''' Leaves all five Nullable fields without a value. Each of their properties must be set before
    ''' it is read.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Every parameter is a plain value type, so after this constructor all five Nullable fields
    ''' hold a value. A parent reference passed as 0 is stored as 0, not as an empty Nullable, so
    ''' this constructor cannot produce "no parent".
    ''' </summary>
    Public Sub New(ByVal NumEtc_ecg As Integer, ByVal NumCons_ecg As Integer, ByVal Num_ecg As Integer, ByVal NumEcgPai_ecg As Integer, ByVal NumConsPai_ecg As Integer, ByVal NumEtcPai_ecg As Integer, ByVal IntExtCons_ecg As Byte, ByVal IntExtEstrut_ecg As Byte, ByVal IntExtConsPai_ecg As Byte, ByVal IntExtEstrutPai_ecg As Byte)
        With Me
            .NumEtc_ecg = NumEtc_ecg
            .NumCons_ecg = NumCons_ecg
            .Num_ecg = Num_ecg
            .NumEcgPai_ecg = NumEcgPai_ecg
            .NumConsPai_ecg = NumConsPai_ecg
            .NumEtcPai_ecg = NumEtcPai_ecg
            .IntExtCons_ecg = IntExtCons_ecg
            .IntExtEstrut_ecg = IntExtEstrut_ecg
            .IntExtConsPai_ecg = IntExtConsPai_ecg
            .IntExtEstrutPai_ecg = IntExtEstrutPai_ecg
        End With
    End Sub

    ''' <summary>
    ''' Lazily builds and caches the column-names object on first call, the same way as in
    ''' EstruturaConsultaInfo.
    ''' </summary>
    Public Function ColumnNames() As _EstruturaConsultaGeral.EstruturaConsultaGeralColumnNames
        If Me._EstruturaConsultaGeralColumnNames Is Nothing Then Me._EstruturaConsultaGeralColumnNames = New _EstruturaConsultaGeral.EstruturaConsultaGeralColumnNames

        Return Me._EstruturaConsultaGeralColumnNames
    End Function

End Class

''' <summary>
''' COM-visible holder for one structure row. Its numeric, type and date values are kept in Nullable
''' fields behind plain-typed properties.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
 Public Class EstruturaOrcaInfo
    Inherits DAL.Info

    Private _Empresa_eo As Short
    Private _Obra_eo As String
    Private _NumOrca_eo As Integer
    Private _Item_eo As String
    Private _Serv_eo As String
    Private _Sequencia_eo As String
    ''' <summary>
    ''' Tipo, Qtde, Valor, Dini and Dfim start with no value, while Empresa_eo and NumOrca_eo start
    ''' at 0.
    ''' </summary>
    Private _Tipo_eo As System.Nullable(Of Byte)
    Private _CodItem_eo As String
    ''' <summary>
    ''' Quantity and value share one pattern: they are stored as Nullable(Of Double) and exposed as
    ''' Double.
    ''' </summary>
    Private _Qtde_eo As System.Nullable(Of Double)
    Private _Valor_eo As System.Nullable(Of Double)
    Private _Usuario_eo As String
    ''' <summary>
    ''' Start and end dates are Nullable and exposed as DateTime. The empty constructor leaves them
    ''' without a value, so reading either one throws until it has been set.
    ''' </summary>
    Private _Dini_eo As System.Nullable(Of Date)
    Private _Dfim_eo As System.Nullable(Of Date)

    Private _EstruturaOrcaColumnNames As _EstruturaOrca.EstruturaOrcaColumnNames

    Public Overridable Property Empresa_eo() As Short
        Get
            Return Me._Empresa_eo
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_eo = Value
        End Set
    End Property
    Public Overridable Property Obra_eo() As String
        Get
            Return Me._Obra_eo
        End Get
        Set(ByVal Value As String)
            Me._Obra_eo = Value
        End Set
    End Property
    Public Overridable Property NumOrca_eo() As Integer
        Get
            Return Me._NumOrca_eo
        End Get
        Set(ByVal Value As Integer)
            Me._NumOrca_eo = Value
        End Set
    End Property
    Public Overridable Property Item_eo() As String
        Get
            Return Me._Item_eo
        End Get
        Set(ByVal Value As String)
            Me._Item_eo = Value
        End Set
    End Property
    Public Overridable Property Serv_eo() As String
        Get
            Return Me._Serv_eo
        End Get
        Set(ByVal Value As String)
            Me._Serv_eo = Value
        End Set
    End Property
    Public Overridable Property Sequencia_eo() As String
        Get
            Return Me._Sequencia_eo
        End Get
        Set(ByVal Value As String)
            Me._Sequencia_eo = Value
        End Set
    End Property
    ''' <summary>
    ''' Reading this property when the field has no value raises InvalidOperationException during
    ''' the Nullable-to-Byte conversion. Once a value is set, even 0, the read returns it.
    ''' </summary>
    Public Overridable Property Tipo_eo() As Byte
        Get
            Return Me._Tipo_eo
        End Get
        Set(ByVal Value As Byte)
            Me._Tipo_eo = Value
        End Set
    End Property
    Public Overridable Property CodItem_eo() As String
        Get
            Return Me._CodItem_eo
        End Get
        Set(ByVal Value As String)
            Me._CodItem_eo = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns the wrapped Double, for example 12.5 after Qtde_eo = 12.5. It throws if the field
    ''' was never assigned.
    ''' </summary>
    Public Overridable Property Qtde_eo() As Double
        Get
            Return Me._Qtde_eo
        End Get
        Set(ByVal Value As Double)
            Me._Qtde_eo = Value
        End Set
    End Property
    Public Overridable Property Valor_eo() As Double
        Get
            Return Me._Valor_eo
        End Get
        Set(ByVal Value As Double)
            Me._Valor_eo = Value
        End Set
    End Property
    Public Overridable Property Usuario_eo() As String
        Get
            Return Me._Usuario_eo
        End Get
        Set(ByVal Value As String)
            Me._Usuario_eo = Value
        End Set
    End Property
    ''' <summary>
    ''' Unwraps Nullable(Of Date) to DateTime. The field can only become empty again by assigning
    ''' Nothing to it directly, because any value passed through this setter is a real date.
    ''' </summary>
    Public Overridable Property Dini_eo() As DateTime
        Get
            Return Me._Dini_eo
        End Get
        Set(ByVal Value As DateTime)
            Me._Dini_eo = Value
        End Set
    End Property
    Public Overridable Property Dfim_eo() As DateTime
        Get
            Return Me._Dfim_eo
        End Get
        Set(ByVal Value As DateTime)
            Me._Dfim_eo = Value
        End Set
    End Property


    ''' <summary>
    ''' All five Nullable fields stay empty here. Code that reads every property after this
    ''' constructor must first set Tipo_eo, Qtde_eo, Valor_eo, Dini_eo and Dfim_eo.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Fills all thirteen properties, which leaves every Nullable field holding a value.
    ''' DateTime.MinValue or 0 passed in is stored as that value, not as absent.
    ''' </summary>
    Public Sub New(ByVal Empresa_eo As Short, ByVal Obra_eo As String, ByVal NumOrca_eo As Integer, ByVal Item_eo As String, ByVal Serv_eo As String, ByVal Sequencia_eo As String, ByVal Tipo_eo As Byte, ByVal CodItem_eo As String, ByVal Qtde_eo As Double, ByVal Valor_eo As Double, ByVal Usuario_eo As String, ByVal Dini_eo As DateTime, ByVal Dfim_eo As DateTime)
        With Me
            .Empresa_eo = Empresa_eo
            .Obra_eo = Obra_eo
            .NumOrca_eo = NumOrca_eo
            .Item_eo = Item_eo
            .Serv_eo = Serv_eo
            .Sequencia_eo = Sequencia_eo
            .Tipo_eo = Tipo_eo
            .CodItem_eo = CodItem_eo
            .Qtde_eo = Qtde_eo
            .Valor_eo = Valor_eo
            .Usuario_eo = Usuario_eo
            .Dini_eo = Dini_eo
            .Dfim_eo = Dfim_eo
        End With
    End Sub

    ''' <summary>
    ''' Caches the column-names object per instance, built on the first call.
    ''' </summary>
    Public Function ColumnNames() As _EstruturaOrca.EstruturaOrcaColumnNames
        If Me._EstruturaOrcaColumnNames Is Nothing Then Me._EstruturaOrcaColumnNames = New _EstruturaOrca.EstruturaOrcaColumnNames

        Return Me._EstruturaOrcaColumnNames
    End Function

End Class

''' <summary>
''' COM-visible holder for one period entry of a structure row. Every field is a plain type, so no
''' property read can fail on an unset value.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
 Public Class EstruturaOrcaCronogramaInfo
    Inherits DAL.Info

    Private _Empresa_eoc As Short
    Private _Obra_eoc As String
    Private _NumOrca_eoc As Integer
    Private _Serv_eoc As String
    Private _Item_eoc As String
    ''' <summary>
    ''' The period is a non-nullable Date, so an instance from the empty constructor reports
    ''' DateTime.MinValue here instead of an absent date.
    ''' </summary>
    Private _Periodo_eoc As Date
    Private _Sequencia_eoc As String
    ''' <summary>
    ''' Held as a plain Double, so it defaults to 0. The Ge variant below stores the same quantity
    ''' as Nullable.
    ''' </summary>
    Private _Qtde_eoc As Double

    Private _EstruturaOrcaCronogramaColumnNames As _EstruturaOrcaCronograma.EstruturaOrcaCronogramaColumnNames

    Public Overridable Property Empresa_eoc() As Short
        Get
            Return Me._Empresa_eoc
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_eoc = Value
        End Set
    End Property
    Public Overridable Property Obra_eoc() As String
        Get
            Return Me._Obra_eoc
        End Get
        Set(ByVal Value As String)
            Me._Obra_eoc = Value
        End Set
    End Property
    Public Overridable Property NumOrca_eoc() As Integer
        Get
            Return Me._NumOrca_eoc
        End Get
        Set(ByVal Value As Integer)
            Me._NumOrca_eoc = Value
        End Set
    End Property
    Public Overridable Property Serv_eoc() As String
        Get
            Return Me._Serv_eoc
        End Get
        Set(ByVal Value As String)
            Me._Serv_eoc = Value
        End Set
    End Property
    Public Overridable Property Item_eoc() As String
        Get
            Return Me._Item_eoc
        End Get
        Set(ByVal Value As String)
            Me._Item_eoc = Value
        End Set
    End Property
    Public Overridable Property Periodo_eoc() As Date
        Get
            Return Me._Periodo_eoc
        End Get
        Set(ByVal Value As Date)
            Me._Periodo_eoc = Value
        End Set
    End Property
    Public Overridable Property Sequencia_eoc() As String
        Get
            Return Me._Sequencia_eoc
        End Get
        Set(ByVal Value As String)
            Me._Sequencia_eoc = Value
        End Set
    End Property
    Public Overridable Property Qtde_eoc() As Double
        Get
            Return Me._Qtde_eoc
        End Get
        Set(ByVal Value As Double)
            Me._Qtde_eoc = Value
        End Set
    End Property


    ''' <summary>
    ''' Leaves numbers at 0, strings at Nothing and the period at DateTime.MinValue.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns the eight values in parameter order through the Overridable setters.
    ''' </summary>
    Public Sub New(ByVal Empresa_eoc As Short, ByVal Obra_eoc As String, ByVal NumOrca_eoc As Integer, ByVal Serv_eoc As String, ByVal Item_eoc As String, ByVal Periodo_eoc As Date, ByVal Sequencia_eoc As String, ByVal Qtde_eoc As Double)
        With Me
            .Empresa_eoc = Empresa_eoc
            .Obra_eoc = Obra_eoc
            .NumOrca_eoc = NumOrca_eoc
            .Serv_eoc = Serv_eoc
            .Item_eoc = Item_eoc
            .Periodo_eoc = Periodo_eoc
            .Sequencia_eoc = Sequencia_eoc
            .Qtde_eoc = Qtde_eoc
        End With
    End Sub

    ''' <summary>
    ''' Builds the column-names object once per instance and reuses it on later calls.
    ''' </summary>
    Public Function ColumnNames() As _EstruturaOrcaCronograma.EstruturaOrcaCronogramaColumnNames
        If Me._EstruturaOrcaCronogramaColumnNames Is Nothing Then Me._EstruturaOrcaCronogramaColumnNames = New _EstruturaOrcaCronograma.EstruturaOrcaCronogramaColumnNames

        Return Me._EstruturaOrcaCronogramaColumnNames
    End Function

End Class

''' <summary>
''' Mirrors EstruturaOrcaCronogramaInfo with the same _eoc property names, but keeps the quantity in
''' a Nullable field and adds a Long NumGe_eoc.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
 Public Class EstruturaOrcaCronogramaGeInfo
    Inherits DAL.Info

    Private _Empresa_eoc As Short
    Private _Obra_eoc As String
    Private _NumOrca_eoc As Integer
    Private _Serv_eoc As String
    Private _Item_eoc As String
    Private _Periodo_eoc As Date
    Private _Sequencia_eoc As String
    ''' <summary>
    ''' Unlike its counterpart in EstruturaOrcaCronogramaInfo, this quantity starts with no value.
    ''' Reading Qtde_eoc before setting it raises InvalidOperationException.
    ''' </summary>
    Private _Qtde_eoc As System.Nullable(Of Double)
    ''' <summary>
    ''' Long rather than Integer, so it can hold values beyond Integer.MaxValue (2,147,483,647).
    ''' </summary>
    Private _NumGe_eoc As Long

    Private _EstruturaOrcaCronogramaGeColumnNames As _EstruturaOrcaCronogramaGe.EstruturaOrcaCronogramaGeColumnNames

    Public Overridable Property Empresa_eoc() As Short
        Get
            Return Me._Empresa_eoc
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_eoc = Value
        End Set
    End Property
    Public Overridable Property Obra_eoc() As String
        Get
            Return Me._Obra_eoc
        End Get
        Set(ByVal Value As String)
            Me._Obra_eoc = Value
        End Set
    End Property
    Public Overridable Property NumOrca_eoc() As Integer
        Get
            Return Me._NumOrca_eoc
        End Get
        Set(ByVal Value As Integer)
            Me._NumOrca_eoc = Value
        End Set
    End Property
    Public Overridable Property Serv_eoc() As String
        Get
            Return Me._Serv_eoc
        End Get
        Set(ByVal Value As String)
            Me._Serv_eoc = Value
        End Set
    End Property
    Public Overridable Property Item_eoc() As String
        Get
            Return Me._Item_eoc
        End Get
        Set(ByVal Value As String)
            Me._Item_eoc = Value
        End Set
    End Property
    Public Overridable Property Periodo_eoc() As Date
        Get
            Return Me._Periodo_eoc
        End Get
        Set(ByVal Value As Date)
            Me._Periodo_eoc = Value
        End Set
    End Property
    Public Overridable Property Sequencia_eoc() As String
        Get
            Return Me._Sequencia_eoc
        End Get
        Set(ByVal Value As String)
            Me._Sequencia_eoc = Value
        End Set
    End Property
    ''' <summary>
    ''' Unwraps the Nullable quantity. After Qtde_eoc = 3 it returns 3, and before any assignment it
    ''' throws.
    ''' </summary>
    Public Overridable Property Qtde_eoc() As Double
        Get
            Return Me._Qtde_eoc
        End Get
        Set(ByVal Value As Double)
            Me._Qtde_eoc = Value
        End Set
    End Property
    Public Overridable Property NumGe_eoc() As Long
        Get
            Return Me._NumGe_eoc
        End Get
        Set(ByVal Value As Long)
            Me._NumGe_eoc = Value
        End Set
    End Property


    ''' <summary>
    ''' Leaves the quantity field without a value and NumGe_eoc at 0.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Sets all nine properties, so the Nullable quantity always ends up holding the Double that
    ''' was passed in.
    ''' </summary>
    Public Sub New(ByVal Empresa_eoc As Short, ByVal Obra_eoc As String, ByVal NumOrca_eoc As Integer, ByVal Serv_eoc As String, ByVal Item_eoc As String, ByVal Periodo_eoc As Date, ByVal Sequencia_eoc As String, ByVal Qtde_eoc As Double, ByVal NumGe_eoc As Long)
        With Me
            .Empresa_eoc = Empresa_eoc
            .Obra_eoc = Obra_eoc
            .NumOrca_eoc = NumOrca_eoc
            .Serv_eoc = Serv_eoc
            .Item_eoc = Item_eoc
            .Periodo_eoc = Periodo_eoc
            .Sequencia_eoc = Sequencia_eoc
            .Qtde_eoc = Qtde_eoc
            .NumGe_eoc = NumGe_eoc
        End With
    End Sub

    ''' <summary>
    ''' Lazily creates and caches this class's column-names object.
    ''' </summary>
    Public Function ColumnNames() As _EstruturaOrcaCronogramaGe.EstruturaOrcaCronogramaGeColumnNames
        If Me._EstruturaOrcaCronogramaGeColumnNames Is Nothing Then Me._EstruturaOrcaCronogramaGeColumnNames = New _EstruturaOrcaCronogramaGe.EstruturaOrcaCronogramaGeColumnNames

        Return Me._EstruturaOrcaCronogramaGeColumnNames
    End Function

End Class

''' <summary>
''' Has the same thirteen values and Nullable pattern as EstruturaOrcaInfo, with the extra Long
''' NumGe_eo appended as the last field, property and constructor argument.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
 Public Class EstruturaOrcaGeInfo
    Inherits DAL.Info

    Private _Empresa_eo As Short
    Private _Obra_eo As String
    Private _NumOrca_eo As Integer
    Private _Item_eo As String
    Private _Serv_eo As String
    Private _Sequencia_eo As String
    ''' <summary>
    ''' Tipo, Qtde, Valor, Dini and Dfim are empty until assigned, and each of their getters throws
    ''' InvalidOperationException while empty.
    ''' </summary>
    Private _Tipo_eo As System.Nullable(Of Byte)
    Private _CodItem_eo As String
    Private _Qtde_eo As System.Nullable(Of Double)
    Private _Valor_eo As System.Nullable(Of Double)
    Private _Usuario_eo As String
    Private _Dini_eo As System.Nullable(Of Date)
    Private _Dfim_eo As System.Nullable(Of Date)
    Private _NumGe_eo As Long

    Private _EstruturaOrcaGeColumnNames As _EstruturaOrcaGe.EstruturaOrcaGeColumnNames

    Public Overridable Property Empresa_eo() As Short
        Get
            Return Me._Empresa_eo
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_eo = Value
        End Set
    End Property
    Public Overridable Property Obra_eo() As String
        Get
            Return Me._Obra_eo
        End Get
        Set(ByVal Value As String)
            Me._Obra_eo = Value
        End Set
    End Property
    Public Overridable Property NumOrca_eo() As Integer
        Get
            Return Me._NumOrca_eo
        End Get
        Set(ByVal Value As Integer)
            Me._NumOrca_eo = Value
        End Set
    End Property
    Public Overridable Property Item_eo() As String
        Get
            Return Me._Item_eo
        End Get
        Set(ByVal Value As String)
            Me._Item_eo = Value
        End Set
    End Property
    Public Overridable Property Serv_eo() As String
        Get
            Return Me._Serv_eo
        End Get
        Set(ByVal Value As String)
            Me._Serv_eo = Value
        End Set
    End Property
    Public Overridable Property Sequencia_eo() As String
        Get
            Return Me._Sequencia_eo
        End Get
        Set(ByVal Value As String)
            Me._Sequencia_eo = Value
        End Set
    End Property
    Public Overridable Property Tipo_eo() As Byte
        Get
            Return Me._Tipo_eo
        End Get
        Set(ByVal Value As Byte)
            Me._Tipo_eo = Value
        End Set
    End Property
    Public Overridable Property CodItem_eo() As String
        Get
            Return Me._CodItem_eo
        End Get
        Set(ByVal Value As String)
            Me._CodItem_eo = Value
        End Set
    End Property
    Public Overridable Property Qtde_eo() As Double
        Get
            Return Me._Qtde_eo
        End Get
        Set(ByVal Value As Double)
            Me._Qtde_eo = Value
        End Set
    End Property
    Public Overridable Property Valor_eo() As Double
        Get
            Return Me._Valor_eo
        End Get
        Set(ByVal Value As Double)
            Me._Valor_eo = Value
        End Set
    End Property
    Public Overridable Property Usuario_eo() As String
        Get
            Return Me._Usuario_eo
        End Get
        Set(ByVal Value As String)
            Me._Usuario_eo = Value
        End Set
    End Property
    Public Overridable Property Dini_eo() As DateTime
        Get
            Return Me._Dini_eo
        End Get
        Set(ByVal Value As DateTime)
            Me._Dini_eo = Value
        End Set
    End Property
    Public Overridable Property Dfim_eo() As DateTime
        Get
            Return Me._Dfim_eo
        End Get
        Set(ByVal Value As DateTime)
            Me._Dfim_eo = Value
        End Set
    End Property
    ''' <summary>
    ''' Plain Long, so it reads 0 when never set and never throws.
    ''' </summary>
    Public Overridable Property NumGe_eo() As Long
        Get
            Return Me._NumGe_eo
        End Get
        Set(ByVal Value As Long)
            Me._NumGe_eo = Value
        End Set
    End Property


    ''' <summary>
    ''' Leaves the five Nullable fields empty and NumGe_eo at 0.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Argument order matches EstruturaOrcaInfo's constructor with NumGe_eo added at the end.
    ''' Callers that switch between the two classes only add one trailing argument.
    ''' </summary>
    Public Sub New(ByVal Empresa_eo As Short, ByVal Obra_eo As String, ByVal NumOrca_eo As Integer, ByVal Item_eo As String, ByVal Serv_eo As String, ByVal Sequencia_eo As String, ByVal Tipo_eo As Byte, ByVal CodItem_eo As String, ByVal Qtde_eo As Double, ByVal Valor_eo As Double, ByVal Usuario_eo As String, ByVal Dini_eo As DateTime, ByVal Dfim_eo As DateTime, ByVal NumGe_eo As Long)
        With Me
            .Empresa_eo = Empresa_eo
            .Obra_eo = Obra_eo
            .NumOrca_eo = NumOrca_eo
            .Item_eo = Item_eo
            .Serv_eo = Serv_eo
            .Sequencia_eo = Sequencia_eo
            .Tipo_eo = Tipo_eo
            .CodItem_eo = CodItem_eo
            .Qtde_eo = Qtde_eo
            .Valor_eo = Valor_eo
            .Usuario_eo = Usuario_eo
            .Dini_eo = Dini_eo
            .Dfim_eo = Dfim_eo
            .NumGe_eo = NumGe_eo
        End With
    End Sub

    ''' <summary>
    ''' Caches the column-names object per instance on the first call.
    ''' </summary>
    Public Function ColumnNames() As _EstruturaOrcaGe.EstruturaOrcaGeColumnNames
        If Me._EstruturaOrcaGeColumnNames Is Nothing Then Me._EstruturaOrcaGeColumnNames = New _EstruturaOrcaGe.EstruturaOrcaGeColumnNames

        Return Me._EstruturaOrcaGeColumnNames
    End Function

End Class

''' <summary>
''' COM-visible holder for one structure line keyed by company, contract and item. Type and quantity
''' are kept as Nullable fields.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
 Public Class EstruturaContratoInfo
    Inherits DAL.Info

    Private _Empresa_est As Short
    Private _Contrato_est As Integer
    Private _Item_est As Short
    Private _Sequencia_est As String
    Private _Serv_est As String
    ''' <summary>
    ''' Starts without a value, and so does the quantity two fields below.
    ''' </summary>
    Private _Tipo_est As System.Nullable(Of Byte)
    Private _CodItem_est As String
    Private _Qtde_est As System.Nullable(Of Double)
    Private _Usuario_est As String

    Private _EstruturaContratoColumnNames As _EstruturaContrato.EstruturaContratoColumnNames

    Public Overridable Property Empresa_est() As Short
        Get
            Return Me._Empresa_est
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_est = Value
        End Set
    End Property
    Public Overridable Property Contrato_est() As Integer
        Get
            Return Me._Contrato_est
        End Get
        Set(ByVal Value As Integer)
            Me._Contrato_est = Value
        End Set
    End Property
    Public Overridable Property Item_est() As Short
        Get
            Return Me._Item_est
        End Get
        Set(ByVal Value As Short)
            Me._Item_est = Value
        End Set
    End Property
    Public Overridable Property Sequencia_est() As String
        Get
            Return Me._Sequencia_est
        End Get
        Set(ByVal Value As String)
            Me._Sequencia_est = Value
        End Set
    End Property
    Public Overridable Property Serv_est() As String
        Get
            Return Me._Serv_est
        End Get
        Set(ByVal Value As String)
            Me._Serv_est = Value
        End Set
    End Property
    ''' <summary>
    ''' Converts Nullable(Of Byte) to Byte on read and throws InvalidOperationException if no type
    ''' has been assigned yet.
    ''' </summary>
    Public Overridable Property Tipo_est() As Byte
        Get
            Return Me._Tipo_est
        End Get
        Set(ByVal Value As Byte)
            Me._Tipo_est = Value
        End Set
    End Property
    Public Overridable Property CodItem_est() As String
        Get
            Return Me._CodItem_est
        End Get
        Set(ByVal Value As String)
            Me._CodItem_est = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns the stored Double and throws while the field is empty. For example, after Qtde_est =
    ''' 2.0 the read gives 2.0.
    ''' </summary>
    Public Overridable Property Qtde_est() As Double
        Get
            Return Me._Qtde_est
        End Get
        Set(ByVal Value As Double)
            Me._Qtde_est = Value
        End Set
    End Property
    Public Overridable Property Usuario_est() As String
        Get
            Return Me._Usuario_est
        End Get
        Set(ByVal Value As String)
            Me._Usuario_est = Value
        End Set
    End Property


    ''' <summary>
    ''' Leaves type and quantity empty, the numeric keys at 0 and the strings at Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigning every property here leaves both Nullable fields filled, so all reads on the
    ''' resulting object succeed.
    ''' </summary>
    Public Sub New(ByVal Empresa_est As Short, ByVal Contrato_est As Integer, ByVal Item_est As Short, ByVal Sequencia_est As String, ByVal Serv_est As String, ByVal Tipo_est As Byte, ByVal CodItem_est As String, ByVal Qtde_est As Double, ByVal Usuario_est As String)
        With Me
            .Empresa_est = Empresa_est
            .Contrato_est = Contrato_est
            .Item_est = Item_est
            .Sequencia_est = Sequencia_est
            .Serv_est = Serv_est
            .Tipo_est = Tipo_est
            .CodItem_est = CodItem_est
            .Qtde_est = Qtde_est
            .Usuario_est = Usuario_est
        End With
    End Sub

    ''' <summary>
    ''' Builds the column-names object once and returns the cached instance afterwards.
    ''' </summary>
    Public Function ColumnNames() As _EstruturaContrato.EstruturaContratoColumnNames
        If Me._EstruturaContratoColumnNames Is Nothing Then Me._EstruturaContratoColumnNames = New _EstruturaContrato.EstruturaContratoColumnNames

        Return Me._EstruturaContratoColumnNames
    End Function

End Class

''' <summary>
''' Keeps the contract structure values together with a NumHist_esthist number and a Preco_estHist
''' price. Type, quantity and price are stored as Nullable fields.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
 Public Class EstruturaContratoHistInfo
    Inherits DAL.Info

    Private _Empresa_estHist As Short
    Private _Contrato_estHist As Integer
    ''' <summary>
    ''' The field and property name use a lower-case h here (esthist), unlike every other member of
    ''' this class. Code that looks members up by name must match that exact spelling.
    ''' </summary>
    Private _NumHist_esthist As Integer
    Private _Item_estHist As Short
    Private _Sequencia_estHist As String
    Private _Serv_estHist As String
    Private _Tipo_estHist As System.Nullable(Of Byte)
    Private _CodItem_estHist As String
    Private _Qtde_estHist As System.Nullable(Of Double)
    ''' <summary>
    ''' Nullable like the quantity above it, and exposed as Double. Reading it before a price is
    ''' assigned raises InvalidOperationException.
    ''' </summary>
    Private _Preco_estHist As System.Nullable(Of Double)
    Private _Usuario_estHist As String

    Private _EstruturaContratoHistColumnNames As _EstruturaContratoHist.EstruturaContratoHistColumnNames

    Public Overridable Property Empresa_estHist() As Short
        Get
            Return Me._Empresa_estHist
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_estHist = Value
        End Set
    End Property
    Public Overridable Property Contrato_estHist() As Integer
        Get
            Return Me._Contrato_estHist
        End Get
        Set(ByVal Value As Integer)
            Me._Contrato_estHist = Value
        End Set
    End Property
    Public Overridable Property NumHist_esthist() As Integer
        Get
            Return Me._NumHist_esthist
        End Get
        Set(ByVal Value As Integer)
            Me._NumHist_esthist = Value
        End Set
    End Property
    Public Overridable Property Item_estHist() As Short
        Get
            Return Me._Item_estHist
        End Get
        Set(ByVal Value As Short)
            Me._Item_estHist = Value
        End Set
    End Property
    Public Overridable Property Sequencia_estHist() As String
        Get
            Return Me._Sequencia_estHist
        End Get
        Set(ByVal Value As String)
            Me._Sequencia_estHist = Value
        End Set
    End Property
    Public Overridable Property Serv_estHist() As String
        Get
            Return Me._Serv_estHist
        End Get
        Set(ByVal Value As String)
            Me._Serv_estHist = Value
        End Set
    End Property
    Public Overridable Property Tipo_estHist() As Byte
        Get
            Return Me._Tipo_estHist
        End Get
        Set(ByVal Value As Byte)
            Me._Tipo_estHist = Value
        End Set
    End Property
    Public Overridable Property CodItem_estHist() As String
        Get
            Return Me._CodItem_estHist
        End Get
        Set(ByVal Value As String)
            Me._CodItem_estHist = Value
        End Set
    End Property
    Public Overridable Property Qtde_estHist() As Double
        Get
            Return Me._Qtde_estHist
        End Get
        Set(ByVal Value As Double)
            Me._Qtde_estHist = Value
        End Set
    End Property
    ''' <summary>
    ''' After Preco_estHist = 10.5 the getter returns 10.5. On an instance made with the empty
    ''' constructor it throws.
    ''' </summary>
    Public Overridable Property Preco_estHist() As Double
        Get
            Return Me._Preco_estHist
        End Get
        Set(ByVal Value As Double)
            Me._Preco_estHist = Value
        End Set
    End Property
    Public Overridable Property Usuario_estHist() As String
        Get
            Return Me._Usuario_estHist
        End Get
        Set(ByVal Value As String)
            Me._Usuario_estHist = Value
        End Set
    End Property


    ''' <summary>
    ''' Leaves Tipo, Qtde and Preco without values.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Eleven arguments in field order, with NumHist_esthist third. Every Nullable field ends up
    ''' holding the value passed.
    ''' </summary>
    Public Sub New(ByVal Empresa_estHist As Short, ByVal Contrato_estHist As Integer, ByVal NumHist_esthist As Integer, ByVal Item_estHist As Short, ByVal Sequencia_estHist As String, ByVal Serv_estHist As String, ByVal Tipo_estHist As Byte, ByVal CodItem_estHist As String, ByVal Qtde_estHist As Double, ByVal Preco_estHist As Double, ByVal Usuario_estHist As String)
        With Me
            .Empresa_estHist = Empresa_estHist
            .Contrato_estHist = Contrato_estHist
            .NumHist_esthist = NumHist_esthist
            .Item_estHist = Item_estHist
            .Sequencia_estHist = Sequencia_estHist
            .Serv_estHist = Serv_estHist
            .Tipo_estHist = Tipo_estHist
            .CodItem_estHist = CodItem_estHist
            .Qtde_estHist = Qtde_estHist
            .Preco_estHist = Preco_estHist
            .Usuario_estHist = Usuario_estHist
        End With
    End Sub

    ''' <summary>
    ''' Creates the column-names object on the first call and reuses it afterwards.
    ''' </summary>
    Public Function ColumnNames() As _EstruturaContratoHist.EstruturaContratoHistColumnNames
        If Me._EstruturaContratoHistColumnNames Is Nothing Then Me._EstruturaContratoHistColumnNames = New _EstruturaContratoHist.EstruturaContratoHistColumnNames

        Return Me._EstruturaContratoHistColumnNames
    End Function

End Class

''' <summary>
''' COM-visible holder for one approval structure record, with creation and change details. The
''' attachment flag and the change date are Nullable.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
 Public Class EstruturaAprovacaoInfo
    Inherits DAL.Info

    Private _Num_EstAp As Integer
    Private _Descricao_EstAp As String
    ''' <summary>
    ''' Anexos and DataAlt start with no value. The other value fields default to 0 or
    ''' DateTime.MinValue.
    ''' </summary>
    Private _Anexos_EstAp As System.Nullable(Of Byte)
    Private _QuemCad_EstAp As String
    Private _Atlnat_EstAp As Byte
    Private _DataCad_EstAp As Date
    ''' <summary>
    ''' Empty until a change date is assigned, so DataAlt_EstAp throws on read for a record built
    ''' with the empty constructor.
    ''' </summary>
    Private _DataAlt_EstAp As System.Nullable(Of Date)
    Private _UsrAlt_EstAp As String
    Private _ValidaPor_EstAp As Byte

    Private _EstruturaAprovacaoColumnNames As _EstruturaAprovacao.EstruturaAprovacaoColumnNames

    Public Overridable Property Num_EstAp() As Integer
        Get
            Return Me._Num_EstAp
        End Get
        Set(ByVal Value As Integer)
            Me._Num_EstAp = Value
        End Set
    End Property
    Public Overridable Property Descricao_EstAp() As String
        Get
            Return Me._Descricao_EstAp
        End Get
        Set(ByVal Value As String)
            Me._Descricao_EstAp = Value
        End Set
    End Property
    ''' <summary>
    ''' Unwraps Nullable(Of Byte). It returns the flag once set and throws InvalidOperationException
    ''' while empty.
    ''' </summary>
    Public Overridable Property Anexos_EstAp() As Byte
        Get
            Return Me._Anexos_EstAp
        End Get
        Set(ByVal Value As Byte)
            Me._Anexos_EstAp = Value
        End Set
    End Property
    Public Overridable Property QuemCad_EstAp() As String
        Get
            Return Me._QuemCad_EstAp
        End Get
        Set(ByVal Value As String)
            Me._QuemCad_EstAp = Value
        End Set
    End Property
    Public Overridable Property Atlnat_EstAp() As Byte
        Get
            Return Me._Atlnat_EstAp
        End Get
        Set(ByVal Value As Byte)
            Me._Atlnat_EstAp = Value
        End Set
    End Property
    ''' <summary>
    ''' Backed by a non-nullable Date, so it never throws and reads DateTime.MinValue when unset.
    ''' </summary>
    Public Overridable Property DataCad_EstAp() As DateTime
        Get
            Return Me._DataCad_EstAp
        End Get
        Set(ByVal Value As DateTime)
            Me._DataCad_EstAp = Value
        End Set
    End Property
    ''' <summary>
    ''' Unlike DataCad_EstAp, this reads from a Nullable(Of Date). The conversion to DateTime throws
    ''' while no change date is stored.
    ''' </summary>
    Public Overridable Property DataAlt_EstAp() As DateTime
        Get
            Return Me._DataAlt_EstAp
        End Get
        Set(ByVal Value As DateTime)
            Me._DataAlt_EstAp = Value
        End Set
    End Property
    Public Overridable Property UsrAlt_EstAp() As String
        Get
            Return Me._UsrAlt_EstAp
        End Get
        Set(ByVal Value As String)
            Me._UsrAlt_EstAp = Value
        End Set
    End Property
    Public Overridable Property ValidaPor_EstAp() As Byte
        Get
            Return Me._ValidaPor_EstAp
        End Get
        Set(ByVal Value As Byte)
            Me._ValidaPor_EstAp = Value
        End Set
    End Property


    ''' <summary>
    ''' Anexos_EstAp and DataAlt_EstAp remain without values until their setters are called.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' DataAlt_EstAp is a required DateTime parameter, so a record built this way always carries a
    ''' change date, even when the caller passes DateTime.MinValue.
    ''' </summary>
    Public Sub New(ByVal Num_EstAp As Integer, ByVal Descricao_EstAp As String, ByVal Anexos_EstAp As Byte, ByVal QuemCad_EstAp As String, ByVal Atlnat_EstAp As Byte, ByVal DataCad_EstAp As DateTime, ByVal DataAlt_EstAp As DateTime, ByVal UsrAlt_EstAp As String, ByVal ValidaPor_EstAp As Byte)
        With Me
            .Num_EstAp = Num_EstAp
            .Descricao_EstAp = Descricao_EstAp
            .Anexos_EstAp = Anexos_EstAp
            .QuemCad_EstAp = QuemCad_EstAp
            .Atlnat_EstAp = Atlnat_EstAp
            .DataCad_EstAp = DataCad_EstAp
            .DataAlt_EstAp = DataAlt_EstAp
            .UsrAlt_EstAp = UsrAlt_EstAp
            .ValidaPor_EstAp = ValidaPor_EstAp
        End With
    End Sub

    ''' <summary>
    ''' Lazily builds this class's column-names object and returns the same cached instance on each
    ''' later call.
    ''' </summary>
    Public Function ColumnNames() As _EstruturaAprovacao.EstruturaAprovacaoColumnNames
        If Me._EstruturaAprovacaoColumnNames Is Nothing Then Me._EstruturaAprovacaoColumnNames = New _EstruturaAprovacao.EstruturaAprovacaoColumnNames

        Return Me._EstruturaAprovacaoColumnNames
    End Function

End Class

#End Region
