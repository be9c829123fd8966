' Copies values between DAL.Info objects and UAUADODB recordsets by matching each public property
' name to a field name through reflection. It also checks whether given .NET Framework versions
' exist on the machine. GetInfo fills an object from the current record, InfoParaRow writes an
' object back, and the instance wrappers expose both to COM. Database nulls travel through the
' Info object's SetColumnNull and IsColumnNull rather than through property values.
Imports Microsoft.Win32

<Microsoft.VisualBasic.ComClass()>
Public Class Utils


    ''' <param name="Rs">O parametro deve obedecer a ordem dos campos os quais deve ser 
    ''' recuperado, é uma ADODB.Recordset, sendo assim é automaticamente
    ''' utilizado COMVisible() cabe ao programador saber como funciona uma
    ''' ADODB.Recordset e fornecer valores válidos.</param>
    Public Shared Sub GetInfo(ByRef ObjInfo As DAL.Info, ByVal Rs As UAUADODB.Recordset)
      Dim colunas As System.Reflection.PropertyInfo()
      colunas = ObjInfo.GetType.GetProperties()

      ' Every property of the runtime type is visited. Unlike InfoParaRow, nothing here skips a
      ' property with no matching field. Any error is rethrown, ending the copy with the earlier
      ' properties already set.
      For i As Integer = 0 To colunas.GetUpperBound(0)
        Try
          If Not IsDBNull(Rs.Fields(colunas(i).Name).Value) Then
            If colunas(i).PropertyType.IsEnum = True Then
              colunas(i).SetValue(ObjInfo, Rs.Fields(colunas(i).Name).Value, Nothing)
            ElseIf colunas(i).PropertyType.Name = "Int64" Then
              colunas(i).SetValue(ObjInfo, Long.Parse(Rs.Fields(colunas(i).Name).Value), Nothing)
            ElseIf Rs.Fields(colunas(i).Name).Value.GetType.Name = "Decimal" Then
              colunas(i).SetValue(ObjInfo, CDbl(Rs.Fields(colunas(i).Name).Value), Nothing)
            Else
              colunas(i).SetValue(ObjInfo, Rs.Fields(colunas(i).Name).Value, Nothing)
            End If
          Else
            ' The property is left untouched, and the Info object records the column as null
            ' instead.
            ObjInfo.SetColumnNull(colunas(i).Name)
          End If
        Catch ex As Exception
          Throw ex
        End Try
      Next
    End Sub

    ''' <summary>
    ''' Instance entry point for COM clients, since Shared members are not exposed through the COM
    ''' class interface.
    ''' </summary>
    Public Sub GetInfoCOM(ByRef ObjInfo As DAL.Info, ByVal Rs As UAUADODB.Recordset)
      GetInfo(ObjInfo, Rs)
    End Sub

    Public Shared Sub InfoParaRow(ByRef ObjInfo As DAL.Info, ByVal dtDados As UAUADODB.Recordset)
      Dim colunas As System.Reflection.PropertyInfo()
      colunas = ObjInfo.GetType.GetProperties()
      Dim row As New UAUADODB.RecordClass
      Dim campoNome As String

      Try
        For i As Integer = 0 To colunas.GetUpperBound(0)
          Dim eImpar As Boolean = False

          ' The lookup doubles as an existence test. A failing lookup flags the property so it is
          ' skipped instead of aborting the whole copy.
          Try
            campoNome = dtDados.Fields.Item(colunas(i).Name).Name
          Catch ex As Exception
            eImpar = True
          End Try

          If Not eImpar Then
            If ObjInfo.IsColumnNull(colunas(i).Name) Then
              dtDados.Fields(colunas(i).Name).Value = DBNull.Value
            Else
              dtDados.Fields(colunas(i).Name).Value = colunas(i).GetValue(ObjInfo, Nothing)
            End If
          End If
        Next
      Catch ex As Exception
        Throw ex
      End Try
    End Sub

    ''' <summary>
    ''' Takes Object so COM callers can pass an Info, and a non-Info argument fails the cast. The
    ''' reference is assigned back because the parameter is ByRef.
    ''' </summary>
    Public Sub InfoParaRowCOM(ByRef ObjInfo As Object, ByVal RS As UAUADODB.Recordset)
      Dim o As DAL.Info = ObjInfo
      InfoParaRow(o, RS)
      ObjInfo = o
    End Sub

    ''' <summary>
    ''' Verifica se o ambiente possui a versão do framework.
    ''' </summary>
    ''' <returns>Caso seja possivél fornercer a versão, retornará TRUE, caso o 
    ''' contrário ira retornar FALSE, sem tratmento de erro.</returns>
    ''' <remarks> 
    ''' Funções necessárias devem ser 
    ''' cadastradas no escopo da classe e adicionado uma nova versão no Enum, e
    ''' suas versões.
    ''' </remarks>
    <System.Runtime.InteropServices.ComVisible(True)>
    Public Function PossuiVersaoFrameworkInstalado(ByVal versao As FrameworkVersao) As Boolean
        ' An enum value with no Case falls through, and the function returns its default, False.
        Select Case versao
            Case FrameworkVersao.Versao35
                Return TemFrameworkVersao35()
            Case FrameworkVersao.Versao4c
                Return TemFrameworkVersao4Client()
            Case FrameworkVersao.Versao4Full
                Return TemFrameworkVersao4Full()
        End Select
    End Function

    <System.Runtime.InteropServices.ComVisible(False)>
    Private Function TemFrameworkVersao35() As Boolean
        Try
            ' Presence is tested by loading System.Core by its 3.5 strong name. Any load failure
            ' returns False.
            AppDomain.CurrentDomain.Load("System.Core, Version=3.5.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089")
            Return True
        Catch
            Return False
        End Try
    End Function

    <System.Runtime.InteropServices.ComVisible(False)>
    Private Function TemFrameworkVersao4Client() As Boolean
        Try
            Dim subkey As String
            subkey = "SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Client\"

            ' Only the existence of the setup key is checked, opened read-only. A missing key, or
            ' any exception such as denied access, returns False.
            Using chave As RegistryKey = Registry.LocalMachine.OpenSubKey(subkey, False)
                If chave Is Nothing Then
                    Return False
                End If
            End Using

            Return True
        Catch
            Return False
        End Try
    End Function

    <System.Runtime.InteropServices.ComVisible(False)>
    Private Function TemFrameworkVersao4Full() As Boolean
        Try
            Dim subkey As String
            subkey = "SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full\"

            Using chave As RegistryKey = Registry.LocalMachine.OpenSubKey(subkey, False)
                If chave Is Nothing Then
                    Return False
                End If
            End Using

            Return True
        Catch
            Return False
        End Try
    End Function
End Class
