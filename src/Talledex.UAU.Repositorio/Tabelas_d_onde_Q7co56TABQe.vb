' Thin subclasses over generated base types, each marked so COM clients get a dual class interface
' that covers the inherited members as well. Where a class adds anything, it is one of three
' things. The first is a loadDefaultView wrapper that runs caller-built SQL through LoadFromSql.
' The second is an IListable adapter that maps count, rows and loading onto RowCount, DefaultView
' and LoadFromSql. The third is filtered query or delete methods that set values on the instance's
' Where object and then run Query. Because Where lives on the instance, its conditions persist
' between calls unless a method resets them first.
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual builds a class interface from the public members, inherited ones included, so COM
''' clients can bind early through the vtable or late through IDispatch.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Entrega
  Inherits _Entrega
  Implements IListable
#Region " Tabelas Relacionadas "
#End Region
#Region " Classes"

#End Region
#Region " Construtores "
#End Region
  ''' <summary>
  ''' Reports RowCount for whatever the last load put into this instance, whether it came from
  ''' CarregarConsulta, loadDefaultView or a filtered query.
  ''' </summary>
  Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
    Get
      Return Me.RowCount
    End Get
  End Property
  ''' <summary>
  ''' Public here, so callers can reach the rows both through the class and through IListable.
  ''' </summary>
  Public ReadOnly Property Registros() As DAL.UAUrecordset Implements IListable.Registros
    Get
      Return Me.DefaultView
    End Get
  End Property
  ''' <summary>
  ''' Same effect as loadDefaultView but without the Try block; the caller supplies the complete SQL
  ''' text.
  ''' </summary>
  Public Sub CarregarConsulta(query As String) Implements IListable.CarregarConsulta
    Me.LoadFromSql(query)
  End Sub
#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region
#Region " Métodos "
  ''' <summary>
  ''' The Catch uses a bare Throw, which rethrows the original exception with its stack trace
  ''' intact, so the result matches calling LoadFromSql directly.
  ''' </summary>
  Public Sub loadDefaultView(ByVal sql As String)
    Try
      Me.LoadFromSql(sql)
    Catch ex As Exception
      Throw
    End Try
  End Sub
#End Region
#Region " Métodos auxiliares "
#End Region
End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EntSaiEmpAplic
  Inherits _EntSaiEmpAplic
#Region " Tabelas Relacionadas "

#End Region
#Region " Classes"

#End Region
#Region " Construtores "

#End Region

#Region " Atributos privados "

#End Region
#Region " Propriedades "

#End Region
#Region " Métodos "
  ''' <summary>
  ''' Delegates to the base Delete with an info object; any failure is rethrown unchanged.
  ''' </summary>
  Public Sub Excluir(info As EntSaiEmpAplicInfo)
      Try
          Me.Delete(info)

      Catch ex As Exception
          Throw
      End Try
  End Sub
  ''' <summary>
  ''' The five key values go to Delete positionally, so their order must match Delete's parameters.
  ''' Banco_es and Empresa_es are both Int16, so swapping them compiles silently and targets another
  ''' row.
  ''' </summary>
  Public Sub Excluir(ByVal Banco_es As System.Int16,
                     ByVal Conta_es As System.String,
                     ByVal Empresa_es As System.Int16,
                     ByVal EntSai_es As System.Byte,
                     ByVal Num_es As System.Int32)
      Try
          Me.Delete(Banco_es, Conta_es, Empresa_es, EntSai_es, Num_es)
          Exit Sub
      Catch ex As Exception
          Throw
      End Try
  End Sub

  ''' <summary>
  ''' Deletes every row matching the devolution number, not one keyed row. Where is not reset here,
  ''' so any condition already set on this instance's Where also joins the delete.
  ''' </summary>
  Public Sub ExcluirPorNumeroDevolucao(numeroDevolucao As Int32)
      Try
          ' For example, numeroDevolucao = 42 makes NumDev_es = 42 the filter, AND-ed with
          ' whatever other Where values are still set.
          Me.Where.NumDev_es.Value = numeroDevolucao
          ' "AND" is the conjunction used to combine the Where parameters that hold values.
          Me.Query.DeleteFromQuery("AND")
          Exit Sub
      Catch ex As Exception
          Throw
      End Try
  End Sub

#End Region
#Region " Métodos auxiliares "
#End Region

  ''' <summary>
  ''' Runs raw SQL into this instance; the rethrow keeps the original exception unchanged.
  ''' </summary>
  Public Sub loadDefaultView(ByVal sql As String)
    Try
      Me.LoadFromSql(sql)
    Catch ex As Exception
      Throw
    End Try
  End Sub
End Class
''' <summary>
''' Adds no members; columns, loading and saving all come from _EntSaiEmpAplicDadosProcParam, and
''' the attribute exposes them to COM.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EntSaiEmpAplicDadosProcParam
  Inherits _EntSaiEmpAplicDadosProcParam
#Region " Tabelas Relacionadas "

#End Region
#Region " Classes"

#End Region
#Region " Construtores "

#End Region

#Region " Atributos privados "

#End Region
#Region " Propriedades "

#End Region
#Region " Métodos "

#End Region
#Region " Métodos auxiliares "
#End Region

End Class
''' <summary>
''' Like the other empty classes here, its behaviour is entirely that of _EntSaiEmpAplicLink.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EntSaiEmpAplicLink
  Inherits _EntSaiEmpAplicLink
#Region " Tabelas Relacionadas "

#End Region
#Region " Classes"

#End Region
#Region " Construtores "
#End Region

#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region
#Region " Métodos "
#End Region
#Region " Métodos auxiliares "
#End Region

End Class
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EntSaiEmpAplicRecebePgto
  Inherits _EntSaiEmpAplicRecebePgto
#Region " Tabelas Relacionadas "
#End Region
#Region " Classes"
#End Region
#Region " Construtores "
#End Region

#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region
#Region " Métodos "
#End Region
#Region " Métodos auxiliares "
#End Region

End Class
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EntSaiEmpAplicPropostaRecebePgto
  Inherits _EntSaiEmpAplicPropostaRecebePgto
#Region " Tabelas Relacionadas "
#End Region
#Region " Classes"
#End Region
#Region " Construtores "
#End Region

#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region
#Region " Métodos "
#End Region
#Region " Métodos auxiliares "
#End Region

End Class
''' <summary>
''' Adds nothing to _Envelopes beyond the COM class interface.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Envelopes
  Inherits _Envelopes
#Region " Tabelas Relacionadas "
#End Region
#Region " Classes"
#End Region
#Region " Construtores "
#End Region

#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region
#Region " Métodos "
#End Region
#Region " Métodos auxiliares "
#End Region

End Class
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EnvelopesAssinaturas
  Inherits _EnvelopesAssinaturas
#Region " Tabelas Relacionadas "
#End Region
#Region " Classes"
#End Region
#Region " Construtores "
#End Region

#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region
#Region " Métodos "
#End Region
#Region " Métodos auxiliares "
#End Region

End Class
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EnvelopesDocs
  Inherits _EnvelopesDocs
#Region " Tabelas Relacionadas "
#End Region
#Region " Classes"
#End Region
#Region " Construtores "
#End Region

#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region
#Region " Métodos "
#End Region
#Region " Métodos auxiliares "
#End Region

End Class
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EnvolvidosTreinamento
  Inherits _EnvolvidosTreinamento
#Region " Tabelas Relacionadas "
#End Region
#Region " Classes"
#End Region
#Region " Construtores "
#End Region

#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region
#Region " Métodos "
#End Region
#Region " Métodos auxiliares "
#End Region

End Class
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Equipamento
  Inherits _Equipamento
#Region " Tabelas Relacionadas "
#End Region
#Region " Classes"
#End Region
#Region " Construtores "
#End Region

#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region
#Region " Métodos "
#End Region
#Region " Métodos auxiliares "
#End Region

End Class
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EquipamentoProtecaoIndividual
  Inherits _EquipamentoProtecaoIndividual
#Region " Tabelas Relacionadas "
#End Region
#Region " Classes"
#End Region
#Region " Construtores "
#End Region

#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region
#Region " Métodos "
      ''' <summary>
      ''' SQL is executed as given; no Where state is consulted, so filters set earlier on this
      ''' instance do not apply.
      ''' </summary>
      Public Sub loadDefaultView(ByVal sql As String)
          Try
              Me.LoadFromSql(sql)
          Catch ex As Exception
              Throw
          End Try
      End Sub
#End Region
#Region " Métodos auxiliares "
#End Region

  End Class

  ''' <summary>
  ''' Empty subclass of _Estabelecimentos; compare Estabelecimento below, which adds the query
  ''' helpers.
  ''' </summary>
  <ClassInterface(ClassInterfaceType.AutoDual)>
  Public Class Estabelecimentos
      Inherits _Estabelecimentos
#Region " Tabelas Relacionadas "

#End Region
#Region " Classes"

#End Region
#Region " Construtores "
#End Region

#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region


#Region " Métodos "

#End Region
#Region " Métodos auxiliares "
#End Region


  End Class

  <ClassInterface(ClassInterfaceType.AutoDual)>
  Public Class Estabelecimento
      Inherits _Estabelecimento
      Implements IListable
      ''' <summary>
      ''' After ConsultarPorEmpresa or ConsultarPorObra this is the number of matching rows, which
      ''' the RetornarInfo methods test for 0.
      ''' </summary>
      Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
          Get
              Return Me.RowCount
          End Get
      End Property
      ''' <summary>
      ''' Private, so the rows are reachable only through an IListable reference, and the public COM
      ''' class interface does not list this property.
      ''' </summary>
      Private ReadOnly Property Registros() As DAL.UAUrecordset Implements IListable.Registros
          Get
              Return Me.DefaultView
          End Get
      End Property
      Public Sub CarregarConsulta(query As String) Implements IListable.CarregarConsulta
          Me.LoadFromSql(query)
      End Sub
#Region " Tabelas Relacionadas "

#End Region
#Region " Classes"

#End Region
#Region " Construtores "
#End Region

#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region


#Region " Métodos "


      ''' <summary>
      ''' Only chains to the base constructor; no extra state is set up.
      ''' </summary>
      Public Sub New()
          MyBase.New()

      End Sub

      Public Sub loadDefaultView(ByVal sql As String)
          Try
              Me.LoadFromSql(sql)
          Catch ex As Exception
              Throw
          End Try
      End Sub


      ''' <summary>
      ''' Returns Me, so calls can be chained, for example reading RowCount directly on the result.
      ''' </summary>
      Public Function ConsultarPorEmpresa(_CodigoEmpresa As Integer, Optional _IgnorarObras As Boolean = False) As Estabelecimento
          ' Reset first because Where belongs to the instance; without it, a CodObr_Est condition
          ' left by an earlier ConsultarPorObra would still filter this load.
          Me.Where.WhereClauseReset()
          Me.Where.CodEmp_Est.Value = _CodigoEmpresa

          ' With _IgnorarObras False, only the company filter applies and rows with any CodObr_Est
          ' value are loaded.
          If _IgnorarObras Then
              ' IsNull needs no value: for company 5 with True the filter becomes CodEmp_Est = 5
              ' AND CodObr_Est IS NULL.
              Me.Where.CodObr_Est.Operator = DAL.WhereParameter.Operand.IsNull
          End If

          ' Loads with the set conditions combined by AND.
          Me.Query.Load("AND")
          Return Me
      End Function


      ''' <summary>
      ''' An empty codigoObra selects rows with no obra, the same filter as
      ''' ConsultarPorEmpresa(codigoEmpresa, True). VB string comparison treats Nothing as equal to
      ''' "", so Nothing takes that branch too.
      ''' </summary>
      Public Function ConsultarPorObra(codigoEmpresa As Integer, Optional codigoObra As String = "") As Estabelecimento
          Me.Where.WhereClauseReset()
          Me.Where.CodEmp_Est.Value = codigoEmpresa

          If codigoObra = "" Then
              Me.Where.CodObr_Est.Operator = DAL.WhereParameter.Operand.IsNull
          Else
              ' For example, (5, "OB01") filters CodEmp_Est = 5 AND CodObr_Est = 'OB01'.
              Me.Where.CodObr_Est.Value = codigoObra
          End If


          Me.Query.Load("AND")
          Return Me
      End Function

      ''' <summary>
      ''' Returns Nothing when no row matches, so callers must check for Nothing before using the
      ''' result.
      ''' </summary>
      Public Function RetornarInfoPorEmpresaObra(codigoEmpresa As Integer, codigoObra As String) As EstabelecimentoInfo
          Me.ConsultarPorObra(codigoEmpresa, codigoObra)

          ' Must follow the ConsultarPorObra call, since RowCount reflects only the load just
          ' done.
          If Me.RowCount > 0 Then
              Return Me.GetInfoData()
          Else
              Return Nothing
          End If

      End Function

      ''' <summary>
      ''' Passes True, so it looks only for the row without an obra; this is equivalent to
      ''' RetornarInfoPorEmpresaObra(codigoEmpresa, "").
      ''' </summary>
      Public Function RetornarInfoPorEmpresa(codigoEmpresa As Integer) As EstabelecimentoInfo
          Me.ConsultarPorEmpresa(codigoEmpresa, True)

          ' An empty result gives Nothing rather than an empty info object.
          If Me.RowCount > 0 Then
              Return Me.GetInfoData()
          Else
              Return Nothing
          End If

      End Function

#End Region
#Region " Métodos auxiliares "
#End Region

  End Class

  ''' <summary>
  ''' No additions over _EstabelecimentosObras.
  ''' </summary>
  <ClassInterface(ClassInterfaceType.AutoDual)>
  Public Class EstabelecimentosObras
      Inherits _EstabelecimentosObras
#Region " Tabelas Relacionadas "
#End Region
#Region " Classes"
#End Region
#Region " Construtores "
#End Region

#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region
#Region " Métodos "
#End Region
#Region " Métodos auxiliares "
#End Region

  End Class

  <ClassInterface(ClassInterfaceType.AutoDual)>
  Public Class EstadoConservPat
      Inherits _EstadoConservPat
#Region " Tabelas Relacionadas "
#End Region
#Region " Classes"
#End Region
#Region " Construtores "
#End Region

#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region
#Region " Métodos "
#End Region
#Region " Métodos auxiliares "
#End Region

  End Class


  <ClassInterface(ClassInterfaceType.AutoDual)>
  Public Class EstagioGeralTerreno
      Inherits _EstagioGeralTerreno
#Region " Tabelas Relacionadas "
#End Region
#Region " Classes"
#End Region
#Region " Construtores "
#End Region

#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region
#Region " Métodos "
#End Region
#Region " Métodos auxiliares "
#End Region

  End Class

  <ClassInterface(ClassInterfaceType.AutoDual)>
  Public Class EstagioTerreno
      Inherits _EstagioTerreno

#Region " Tabelas Relacionadas "

      ''' <summary>Joined table's name (its QuerySource), which Joins.Add and the Joins indexer take.</summary>
      Public ReadOnly Property EstagioGeralTerreno() As String
          Get
              ' The literal, not the property name, is what callers pass on, so renaming the
              ' property leaves the table name unchanged.
              Return "EstagioGeralTerreno"
          End Get
      End Property


#End Region
#Region " Classes"
#End Region
#Region " Construtores "
#End Region

#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region
#Region " Métodos "
#End Region
#Region " Métodos auxiliares "
#End Region

  End Class

  <ClassInterface(ClassInterfaceType.AutoDual)>
  Public Class EstoqueTemp
      Inherits _EstoqueTemp
#Region " Tabelas Relacionadas "
#End Region
#Region " Classes"
#End Region
#Region " Construtores "
#End Region

#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region
#Region " Métodos "
      ''' <summary>
      ''' Any SQL error propagates unchanged to the caller.
      ''' </summary>
      Public Sub loadDefaultView(ByVal sql As String)
          Try
              Me.LoadFromSql(sql)
          Catch ex As Exception
              Throw
          End Try
      End Sub
#End Region
#Region " Métodos auxiliares "
#End Region

  End Class
  <ClassInterface(ClassInterfaceType.AutoDual)>
  Public Class EstruturaAprovacao
      Inherits _EstruturaAprovacao
#Region " Tabelas Relacionadas "
#End Region
#Region " Classes"
#End Region
#Region " Construtores "
#End Region

#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region
#Region " Métodos "
      ''' <summary>
      ''' Only a pass-through to LoadFromSql; the caller builds the whole query.
      ''' </summary>
      Public Sub loadDefaultView(ByVal sql As String)
          Try
              Me.LoadFromSql(sql)
          Catch ex As Exception
              Throw
          End Try
      End Sub
#End Region
#Region " Métodos auxiliares "
#End Region

  End Class
  <ClassInterface(ClassInterfaceType.AutoDual)>
  Public Class EstruturaConsulta
      Inherits _EstruturaConsulta
#Region " Tabelas Relacionadas "
#End Region
#Region " Classes"
#End Region
#Region " Construtores "
#End Region

#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region
#Region " Métodos "
#End Region
#Region " Métodos auxiliares "
#End Region

  End Class
  <ClassInterface(ClassInterfaceType.AutoDual)>
  Public Class EstruturaConsultaGeral
      Inherits _EstruturaConsultaGeral
#Region " Tabelas Relacionadas "
#End Region
#Region " Classes"
#End Region
#Region " Construtores "
#End Region

#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region
#Region " Métodos "
#End Region
#Region " Métodos auxiliares "
#End Region

  End Class
  <ClassInterface(ClassInterfaceType.AutoDual)>
  Public Class EstruturaContrato
      Inherits _EstruturaContrato
#Region " Tabelas Relacionadas "
#End Region
#Region " Classes"
#End Region
#Region " Construtores "
#End Region

#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region
#Region " Métodos "
      ''' <summary>
      ''' The rows loaded depend entirely on the SQL passed in.
      ''' </summary>
      Public Sub loadDefaultView(ByVal sql As String)
          Try
              Me.LoadFromSql(sql)
          Catch ex As Exception
              Throw
          End Try
      End Sub
#End Region
#Region " Métodos auxiliares "
#End Region

  End Class
  <ClassInterface(ClassInterfaceType.AutoDual)>
  Public Class EstruturaContratoHist
      Inherits _EstruturaContratoHist
#Region " Tabelas Relacionadas "
#End Region
#Region " Classes"
#End Region
#Region " Construtores "
#End Region

#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region
#Region " Métodos "
#End Region
#Region " Métodos auxiliares "
#End Region

  End Class
  <ClassInterface(ClassInterfaceType.AutoDual)>
  Public Class EstruturaOrca
      Inherits _EstruturaOrca
#Region " Tabelas Relacionadas "
#End Region
#Region " Classes"
#End Region
#Region " Construtores "
#End Region

#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region
#Region " Métodos "
      ''' <summary>
      ''' The rethrow keeps the original exception and stack trace.
      ''' </summary>
      Public Sub loadDefaultView(ByVal sql As String)
          Try
              Me.LoadFromSql(sql)
          Catch ex As Exception
              Throw
          End Try
      End Sub
#End Region
#Region " Métodos auxiliares "
#End Region

  End Class
  <ClassInterface(ClassInterfaceType.AutoDual)>
  Public Class EstruturaOrcaCronograma
      Inherits _EstruturaOrcaCronograma
#Region " Tabelas Relacionadas "
#End Region
#Region " Classes"
#End Region
#Region " Construtores "
#End Region

#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region
#Region " Métodos "
      ''' <summary>
      ''' Same pass-through as the other loadDefaultView methods here.
      ''' </summary>
      Public Sub loadDefaultView(ByVal sql As String)
          Try
              Me.LoadFromSql(sql)
          Catch ex As Exception
              Throw
          End Try
      End Sub
#End Region
#Region " Métodos auxiliares "
#End Region

  End Class
  <ClassInterface(ClassInterfaceType.AutoDual)>
  Public Class EstruturaOrcaCronogramaGe
      Inherits _EstruturaOrcaCronogramaGe
#Region " Tabelas Relacionadas "
#End Region
#Region " Classes"
#End Region
#Region " Construtores "
#End Region

#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region
#Region " Métodos "
      Public Sub loadDefaultView(ByVal sql As String)
          Try
              Me.LoadFromSql(sql)
          Catch ex As Exception
              Throw
          End Try
      End Sub
#End Region
#Region " Métodos auxiliares "
#End Region

  End Class
  <ClassInterface(ClassInterfaceType.AutoDual)>
  Public Class EstruturaOrcaGe
      Inherits _EstruturaOrcaGe
#Region " Tabelas Relacionadas "
#End Region
#Region " Classes"
#End Region
#Region " Construtores "
#End Region

#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region
#Region " Métodos "
      ''' <summary>
      ''' The query is run exactly as passed in.
      ''' </summary>
      Public Sub loadDefaultView(ByVal sql As String)
          Try
              Me.LoadFromSql(sql)
          Catch ex As Exception
              Throw
          End Try
      End Sub
#End Region
#Region " Métodos auxiliares "
#End Region

  End Class
  <ClassInterface(ClassInterfaceType.AutoDual)>
  Public Class EstruturaPlan
      Inherits _EstruturaPlan
#Region " Tabelas Relacionadas "
#End Region
#Region " Classes"
#End Region
#Region " Construtores "
#End Region

#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region
#Region " Métodos "
      ''' <summary>
      ''' Thin pass-through to LoadFromSql, rethrowing any failure unchanged.
      ''' </summary>
      Public Sub loadDefaultView(ByVal sql As String)
          Try
              Me.LoadFromSql(sql)
          Catch ex As Exception
              Throw
          End Try
      End Sub
#End Region
#Region " Métodos auxiliares "
#End Region

  End Class
  <ClassInterface(ClassInterfaceType.AutoDual)>
  Public Class EstruturaPlanTotal
      Inherits _EstruturaPlanTotal
#Region " Tabelas Relacionadas "
#End Region
#Region " Classes"
#End Region
#Region " Construtores "
#End Region

#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region
#Region " Métodos "
      ''' <summary>
      ''' Same pass-through as the other loadDefaultView methods in this file.
      ''' </summary>
      Public Sub loadDefaultView(ByVal sql As String)
          Try
              Me.LoadFromSql(sql)
          Catch ex As Exception
              Throw
          End Try
      End Sub
#End Region
#Region " Métodos auxiliares "
#End Region

  End Class

  ''' <summary>
  ''' Implements IListable the same way as Estabelecimento, with a private Registros.
  ''' </summary>
  <ClassInterface(ClassInterfaceType.AutoDual)>
  Public Class Estruturas
      Inherits _Estruturas
      Implements IListable
      ''' <summary>
      ''' Only chains to the base constructor.
      ''' </summary>
      Public Sub New()
          MyBase.New()

      End Sub

      ''' <summary>
      ''' Counts the rows of the last load done through CarregarConsulta or any inherited load.
      ''' </summary>
      Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
          Get
              Return Me.RowCount
          End Get
      End Property
      ''' <summary>
      ''' Private, so only an IListable reference can reach DefaultView through this member.
      ''' </summary>
      Private ReadOnly Property Registros() As DAL.UAUrecordset Implements IListable.Registros
          Get
              Return Me.DefaultView
          End Get
      End Property
      ''' <summary>
      ''' No Try block; SQL failures propagate directly.
      ''' </summary>
      Public Sub CarregarConsulta(query As String) Implements IListable.CarregarConsulta
          Me.LoadFromSql(query)
      End Sub
#Region " Tabelas Relacionadas "


#End Region

#Region " Classes"
#End Region
#Region " Construtores "
#End Region

#Region " Atributos privados "
#End Region
#Region " Propriedades "
#End Region


#Region " Métodos "

#End Region
#Region " Métodos auxiliares "
#End Region

  End Class
