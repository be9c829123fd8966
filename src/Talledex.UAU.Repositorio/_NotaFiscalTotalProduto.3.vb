' Holds product-total rows keyed by the pair Empresa_nftp and NumNf_nftp in a row-set entity built
' on SqlClientEntity, and moves their values between the loaded rows, a NotaFiscalTotalProdutoInfo
' object and stored-procedure parameters. Writes share one path: AddNew, Insert and Alter first
' run ValidaDados and only then copy fields or hand the info object to the base class. AddNew
' works on the loaded rows and overwrites a row whose key is already present, while GetInfoData
' copies the current row back out field by field. Deleting by key builds a key-only info object
' and passes it to the info overload, which deletes through the base class and then drops the
' matching loaded row while keeping the cursor position and filter. The nested Parameters class
' builds named ADO parameters for the stored procedures, and the column-names class returns column
' names as strings for filters.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _NotaFiscalTotalProduto
    Inherits SqlClientEntity

#Region "SPs (Protected)"


    ''' <summary>
    ''' Appends one parameter per column, in this fixed order, to the given command. An ADO
    ''' stored-procedure command binds parameters by position unless told to use names, so moving,
    ''' adding or dropping a line here changes which value reaches which procedure argument. Each
    ''' Parameters property calls CriaADODBAParameter on every read, so every Append receives the
    ''' result of a separate call rather than a shared object.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Empresa_nftp)
        cmd.Parameters.Append(Parameters.NumNf_nftp)
        cmd.Parameters.Append(Parameters.ValTotProd_nftp)
        cmd.Parameters.Append(Parameters.ValBaseIcms_nftp)
        cmd.Parameters.Append(Parameters.ValIcms_nftp)
        cmd.Parameters.Append(Parameters.ValBaseIcmsSub_nftp)
        cmd.Parameters.Append(Parameters.ValIcmsSub_nftp)
        cmd.Parameters.Append(Parameters.ValFrete_nftp)
        cmd.Parameters.Append(Parameters.ValSeguro_nftp)
        cmd.Parameters.Append(Parameters.ValDespAcess_nftp)
        cmd.Parameters.Append(Parameters.ValIpi_nftp)
        cmd.Parameters.Append(Parameters.SomaTotNFIcmsSub_nftp)
        cmd.Parameters.Append(Parameters.IncideIcmsFrete_nftp)
        cmd.Parameters.Append(Parameters.SomaTotNfFrete_nftp)
        cmd.Parameters.Append(Parameters.IncideIcmsSeguro_nftp)
        cmd.Parameters.Append(Parameters.SomaTotNfSeguro_nftp)
        cmd.Parameters.Append(Parameters.IncideIcmsDespAcess_nftp)
        cmd.Parameters.Append(Parameters.SomaTotNfDespAcess_nftp)
        cmd.Parameters.Append(Parameters.ValDesconto_nftp)
        cmd.Parameters.Append(Parameters.ValBaseIPI_nftp)
        cmd.Parameters.Append(Parameters.ValBasePisDebito_nftp)
        cmd.Parameters.Append(Parameters.ValPisDebito_nftp)
        cmd.Parameters.Append(Parameters.ValBaseCofinsDebito_nftp)
        cmd.Parameters.Append(Parameters.ValCofinsDebito_nftp)
        cmd.Parameters.Append(Parameters.IncideIPIFrete_nftp)
        cmd.Parameters.Append(Parameters.IncideIPISeguro_nftp)
        cmd.Parameters.Append(Parameters.IncideIPIDespAcess_nftp)
        cmd.Parameters.Append(Parameters.IncideIPIDesconto_nftp)
        cmd.Parameters.Append(Parameters.ValICMSUFDest_nftp)
        cmd.Parameters.Append(Parameters.ValICMSDiferido_nftp)
        cmd.Parameters.Append(Parameters.ValCMSDesonerado_nftp)
        ' These last four columns are built with scale 2 in Parameters, while the other money-like
        ' columns above use scale 6, so values passed through them are sized to two decimal
        ' places.
        cmd.Parameters.Append(Parameters.ValBaseCBSIBS_nftp)
        cmd.Parameters.Append(Parameters.ValCBS_nftp)
        cmd.Parameters.Append(Parameters.ValIBSUF_nftp)
        cmd.Parameters.Append(Parameters.ValIBSMunicipio_nftp)
    End Sub

#End Region

#Region "Default Methods (Diversos)"

    ''' <summary>
    ''' The key has two columns, so a row matches only when both the company and the invoice number
    ''' match. This is why AddNew, Delete and the key-only info object built in Delete always carry
    ''' both values.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_nftp", "NumNf_nftp"}
    End Function

    Public Sub Item(ByVal Index As Integer)
        ' An index at or past the end steps RowCount - 1 times from the first row. This leaves
        ' the cursor on the last row instead of raising an error. With three rows, Item(5)
        ' moves twice and stops on the last row. With no rows the loop runs zero times.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            ' A zero or negative index does not raise an error. It rewinds to the first row, so
            ' Item(-3) and Item(0) leave the cursor on the same row.
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                ' The loop runs Index times from the first row, so indexes are zero-based. Item(2)
                ' calls MoveNext twice and lands on the third row.
                For i As Integer = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If

        End If
    End Sub

#End Region


    ''' <summary>
    ''' Creates the proxy on first read and registers it with Query only then. Every later read
    ''' returns that same instance, so joins added through it build up across calls rather than
    ''' starting fresh.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property
#Region "Funcoes Diversas"

#End Region

#Region "Validações Partiais"

    ''' <summary>
    ''' Single validation entry point used by AddNew, Insert and Alter before they change anything.
    ''' The bare Throw rethrows the original exception with its stack trace, so a validation failure
    ''' reaches the caller unchanged and the write is never attempted.
    ''' </summary>
    Private Sub ValidaDados(ByVal objNotaFiscalTotalProdutoInfo As NotaFiscalTotalProdutoInfo)
        Try
            ValidaDadosNotNull(objNotaFiscalTotalProdutoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Both Delete overloads call this with the key before deleting anything. Its body holds no
    ''' statements, so any key pair passes through to the deletion.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Empresa_nftp As Int16, ByVal NumNf_nftp As Int32)
    End Sub

    ''' <summary>
    ''' Collects problems as text in strError and raises them at the end as one exception, instead
    ''' of stopping at the first one found.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objNotaFiscalTotalProdutoInfo As NotaFiscalTotalProdutoInfo)
        Dim strError As String = ""

        Try


            ' Any text in strError ends the call with ExceptionValoresInvalidos carrying that text
            ' as its message. An empty string lets validation pass.
            If strError <> "" Then
                Throw New ExceptionValoresInvalidos("", strError)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Métodos Públicos (Com Conteudo)"

    ''' <summary>
    ''' Adds or overwrites a row in the loaded rows, keyed on the two key fields. If the key is
    ''' already loaded, that row is overwritten in place and no duplicate is added. With a loaded
    ''' row for key (1, 100), AddNew with (1, 100) overwrites it, while AddNew with (1, 101) adds a
    ''' new row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objNotaFiscalTotalProdutoInfo As NotaFiscalTotalProdutoInfo)

        Try

            Me.ValidaDados(objNotaFiscalTotalProdutoInfo)


            ' When rows are loaded, FindByPrimaryKey moves the cursor. If the key is found, the
            ' copy below writes over that row. If not, EOF is true and a new row is added first.
            If Not Me.RowCount = 0 Then
                Me.FindByPrimaryKey(objNotaFiscalTotalProdutoInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else
                ' With no rows loaded there is nothing to search, so a new row is always added.
                MyBase.AddNew()
            End If

            ' These assignments go to whatever row is current, either the one just found or the
            ' one just added. Writing the key fields onto a found row leaves them as they were,
            ' because the search matched on those same values.
            Me.Empresa_nftp = objNotaFiscalTotalProdutoInfo.Empresa_nftp
            Me.NumNf_nftp = objNotaFiscalTotalProdutoInfo.NumNf_nftp
            Me.ValTotProd_nftp = objNotaFiscalTotalProdutoInfo.ValTotProd_nftp
            Me.ValBaseIcms_nftp = objNotaFiscalTotalProdutoInfo.ValBaseIcms_nftp
            Me.ValIcms_nftp = objNotaFiscalTotalProdutoInfo.ValIcms_nftp
            Me.ValBaseIcmsSub_nftp = objNotaFiscalTotalProdutoInfo.ValBaseIcmsSub_nftp
            Me.ValIcmsSub_nftp = objNotaFiscalTotalProdutoInfo.ValIcmsSub_nftp
            Me.ValFrete_nftp = objNotaFiscalTotalProdutoInfo.ValFrete_nftp
            Me.ValSeguro_nftp = objNotaFiscalTotalProdutoInfo.ValSeguro_nftp
            Me.ValDespAcess_nftp = objNotaFiscalTotalProdutoInfo.ValDespAcess_nftp
            Me.ValIpi_nftp = objNotaFiscalTotalProdutoInfo.ValIpi_nftp
            Me.SomaTotNFIcmsSub_nftp = objNotaFiscalTotalProdutoInfo.SomaTotNFIcmsSub_nftp
            Me.IncideIcmsFrete_nftp = objNotaFiscalTotalProdutoInfo.IncideIcmsFrete_nftp
            Me.SomaTotNfFrete_nftp = objNotaFiscalTotalProdutoInfo.SomaTotNfFrete_nftp
            Me.IncideIcmsSeguro_nftp = objNotaFiscalTotalProdutoInfo.IncideIcmsSeguro_nftp
            Me.SomaTotNfSeguro_nftp = objNotaFiscalTotalProdutoInfo.SomaTotNfSeguro_nftp
            Me.IncideIcmsDespAcess_nftp = objNotaFiscalTotalProdutoInfo.IncideIcmsDespAcess_nftp
            Me.SomaTotNfDespAcess_nftp = objNotaFiscalTotalProdutoInfo.SomaTotNfDespAcess_nftp
            Me.ValDesconto_nftp = objNotaFiscalTotalProdutoInfo.ValDesconto_nftp
            Me.ValBaseIPI_nftp = objNotaFiscalTotalProdutoInfo.ValBaseIPI_nftp
            Me.ValBasePisDebito_nftp = objNotaFiscalTotalProdutoInfo.ValBasePisDebito_nftp
            Me.ValPisDebito_nftp = objNotaFiscalTotalProdutoInfo.ValPisDebito_nftp
            Me.ValBaseCofinsDebito_nftp = objNotaFiscalTotalProdutoInfo.ValBaseCofinsDebito_nftp
            Me.ValCofinsDebito_nftp = objNotaFiscalTotalProdutoInfo.ValCofinsDebito_nftp
            Me.IncideIPIFrete_nftp = objNotaFiscalTotalProdutoInfo.IncideIPIFrete_nftp
            Me.IncideIPISeguro_nftp = objNotaFiscalTotalProdutoInfo.IncideIPISeguro_nftp
            Me.IncideIPIDespAcess_nftp = objNotaFiscalTotalProdutoInfo.IncideIPIDespAcess_nftp
            Me.IncideIPIDesconto_nftp = objNotaFiscalTotalProdutoInfo.IncideIPIDesconto_nftp
            Me.ValICMSUFDest_nftp = objNotaFiscalTotalProdutoInfo.ValICMSUFDest_nftp
            Me.ValICMSDiferido_nftp = objNotaFiscalTotalProdutoInfo.ValICMSDiferido_nftp
            Me.ValCMSDesonerado_nftp = objNotaFiscalTotalProdutoInfo.ValCMSDesonerado_nftp
            Me.ValBaseCBSIBS_nftp = objNotaFiscalTotalProdutoInfo.ValBaseCBSIBS_nftp
            Me.ValCBS_nftp = objNotaFiscalTotalProdutoInfo.ValCBS_nftp
            Me.ValIBSUF_nftp = objNotaFiscalTotalProdutoInfo.ValIBSUF_nftp
            Me.ValIBSMunicipio_nftp = objNotaFiscalTotalProdutoInfo.ValIBSMunicipio_nftp
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert. If ValidaDados throws, the base call is skipped and
    ''' the exception passes to the caller.
    ''' </summary>
    Public Sub Insert(ByVal objNotaFiscalTotalProdutoInfo As NotaFiscalTotalProdutoInfo)
        Try
            Me.ValidaDados(objNotaFiscalTotalProdutoInfo)

            MyBase.Insert(objNotaFiscalTotalProdutoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: validate first, and only then pass the info object to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objNotaFiscalTotalProdutoInfo As NotaFiscalTotalProdutoInfo)
        Try
            Me.ValidaDados(objNotaFiscalTotalProdutoInfo)

            MyBase.Alter(objNotaFiscalTotalProdutoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only the two key fields are set on the new info object. Every other field keeps its default,
    ''' so this overload depends on the info overload reading nothing beyond the key.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_nftp As Int16, ByVal NumNf_nftp As Int32)
        Dim objNotaFiscalTotalProdutoInfo As NotaFiscalTotalProdutoInfo

        Try
            ValidaDELETE(Empresa_nftp, NumNf_nftp)

            objNotaFiscalTotalProdutoInfo = New NotaFiscalTotalProdutoInfo()


            objNotaFiscalTotalProdutoInfo.Empresa_nftp = Empresa_nftp
            objNotaFiscalTotalProdutoInfo.NumNf_nftp = NumNf_nftp
            ' Hands off to the info overload, so the base delete and the removal of the loaded row
            ' happen in one place for both entry points.
            Delete(objNotaFiscalTotalProdutoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class first and then keeps the loaded rows in step, so a row
    ''' removed through the base class does not stay visible in this object.
    ''' </summary>
    Public Sub Delete(ByVal objNotaFiscalTotalProdutoInfo As NotaFiscalTotalProdutoInfo)

        Dim objNotaFiscalTotalProdutoFind As New NotaFiscalTotalProduto()

        Try
            ValidaDELETE(objNotaFiscalTotalProdutoInfo.Empresa_nftp, objNotaFiscalTotalProdutoInfo.NumNf_nftp)

            ' Runs before the loaded rows are touched. If it throws, the local search and removal
            ' below never run and the loaded row stays.
            MyBase.Delete(objNotaFiscalTotalProdutoInfo)

            If Not Me.RowCount = 0 Then
                ' FindByPrimaryKey below moves the cursor, so the current position and filter are
                ' saved here and restored at the end. Code iterating these rows keeps its place
                ' across the delete.
                Me.ArmazenarPosicaoEFiltro()

                ' A separate key-only object is used for the search, so the lookup depends only on
                ' the key and not on any other values the caller's object carries.
                Dim objNotaFiscalTotalProdutoInfoFind As New NotaFiscalTotalProdutoInfo()
                objNotaFiscalTotalProdutoInfoFind.Empresa_nftp = objNotaFiscalTotalProdutoInfo.Empresa_nftp
                objNotaFiscalTotalProdutoInfoFind.NumNf_nftp = objNotaFiscalTotalProdutoInfo.NumNf_nftp
                Me.FindByPrimaryKey(objNotaFiscalTotalProdutoInfoFind)

                ' If the key is not among the loaded rows, nothing is removed locally and the
                ' method only restores position and filter.
                If Me.DefaultView.EOF = False Then
                    ' Delete and AcceptChanges both use adAffectCurrent, so they act only on the
                    ' row FindByPrimaryKey just placed the cursor on and leave other loaded rows
                    ' alone.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Restores the position and filter saved before the search, after the row has been
                ' removed.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Reverse of the field copy in AddNew: it reads each column of the current row into a new info
    ''' object, one assignment per column in the same order.
    ''' </summary>
    Public Function GetInfoData() As NotaFiscalTotalProdutoInfo

        Dim objNotaFiscalTotalProduto As New NotaFiscalTotalProdutoInfo()


        ' The copy is skipped when BOF or EOF is true, that is, when there is no current row. The
        ' caller then gets an info object holding default values, which cannot be told apart by
        ' its fields from a blank row.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objNotaFiscalTotalProduto.Empresa_nftp = Empresa_nftp
            objNotaFiscalTotalProduto.NumNf_nftp = NumNf_nftp
            objNotaFiscalTotalProduto.ValTotProd_nftp = ValTotProd_nftp
            objNotaFiscalTotalProduto.ValBaseIcms_nftp = ValBaseIcms_nftp
            objNotaFiscalTotalProduto.ValIcms_nftp = ValIcms_nftp
            objNotaFiscalTotalProduto.ValBaseIcmsSub_nftp = ValBaseIcmsSub_nftp
            objNotaFiscalTotalProduto.ValIcmsSub_nftp = ValIcmsSub_nftp
            objNotaFiscalTotalProduto.ValFrete_nftp = ValFrete_nftp
            objNotaFiscalTotalProduto.ValSeguro_nftp = ValSeguro_nftp
            objNotaFiscalTotalProduto.ValDespAcess_nftp = ValDespAcess_nftp
            objNotaFiscalTotalProduto.ValIpi_nftp = ValIpi_nftp
            objNotaFiscalTotalProduto.SomaTotNFIcmsSub_nftp = SomaTotNFIcmsSub_nftp
            objNotaFiscalTotalProduto.IncideIcmsFrete_nftp = IncideIcmsFrete_nftp
            objNotaFiscalTotalProduto.SomaTotNfFrete_nftp = SomaTotNfFrete_nftp
            objNotaFiscalTotalProduto.IncideIcmsSeguro_nftp = IncideIcmsSeguro_nftp
            objNotaFiscalTotalProduto.SomaTotNfSeguro_nftp = SomaTotNfSeguro_nftp
            objNotaFiscalTotalProduto.IncideIcmsDespAcess_nftp = IncideIcmsDespAcess_nftp
            objNotaFiscalTotalProduto.SomaTotNfDespAcess_nftp = SomaTotNfDespAcess_nftp
            objNotaFiscalTotalProduto.ValDesconto_nftp = ValDesconto_nftp
            objNotaFiscalTotalProduto.ValBaseIPI_nftp = ValBaseIPI_nftp
            objNotaFiscalTotalProduto.ValBasePisDebito_nftp = ValBasePisDebito_nftp
            objNotaFiscalTotalProduto.ValPisDebito_nftp = ValPisDebito_nftp
            objNotaFiscalTotalProduto.ValBaseCofinsDebito_nftp = ValBaseCofinsDebito_nftp
            objNotaFiscalTotalProduto.ValCofinsDebito_nftp = ValCofinsDebito_nftp
            objNotaFiscalTotalProduto.IncideIPIFrete_nftp = IncideIPIFrete_nftp
            objNotaFiscalTotalProduto.IncideIPISeguro_nftp = IncideIPISeguro_nftp
            objNotaFiscalTotalProduto.IncideIPIDespAcess_nftp = IncideIPIDespAcess_nftp
            objNotaFiscalTotalProduto.IncideIPIDesconto_nftp = IncideIPIDesconto_nftp
            objNotaFiscalTotalProduto.ValICMSUFDest_nftp = ValICMSUFDest_nftp
            objNotaFiscalTotalProduto.ValICMSDiferido_nftp = ValICMSDiferido_nftp
            objNotaFiscalTotalProduto.ValCMSDesonerado_nftp = ValCMSDesonerado_nftp
            objNotaFiscalTotalProduto.ValBaseCBSIBS_nftp = ValBaseCBSIBS_nftp
            objNotaFiscalTotalProduto.ValCBS_nftp = ValCBS_nftp
            objNotaFiscalTotalProduto.ValIBSUF_nftp = ValIBSUF_nftp
            objNotaFiscalTotalProduto.ValIBSMunicipio_nftp = ValIBSMunicipio_nftp

        End If

        ' A new object is built on every call, so changes the caller makes to it do not reach the
        ' loaded row until it is passed back through AddNew, Insert or Alter.
        Return objNotaFiscalTotalProduto

    End Function


#End Region

#Region "Parameters"
    ' Parameters que são feitos aqui são utilizados para fazer as chamadas das SP
    ' E tem haver com o nome dos parameters nas SPs
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        ''' <summary>
        ''' Each property builds its parameter through CriaADODBAParameter on every read. The name
        ''' carries the leading @ used for stored-procedure parameters.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_nftp() As UAUADODB.Parameter
            Get
                ' Declared as SmallInt, which fits the Int16 key that the Delete overload takes.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_nftp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumNf_nftp() As UAUADODB.Parameter
            Get
                ' Declared as Int, which fits the Int32 invoice number that the Delete overload
                ' takes.
                Return UAUADODBUtil.CriaADODBAParameter("@NumNf_nftp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotProd_nftp() As UAUADODB.Parameter
            Get
                ' Money-like columns pass an ADO DataTypeEnum with size 18 and scale 6, while the
                ' key and flag columns pass a SqlDbType, so the type argument comes from two
                ' different enums.
                Return UAUADODBUtil.CriaADODBAParameter("@ValTotProd_nftp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseIcms_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseIcms_nftp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValIcms_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValIcms_nftp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseIcmsSub_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseIcmsSub_nftp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValIcmsSub_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValIcmsSub_nftp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValFrete_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValFrete_nftp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValSeguro_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValSeguro_nftp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValDespAcess_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDespAcess_nftp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValIpi_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValIpi_nftp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property SomaTotNFIcmsSub_nftp() As UAUADODB.Parameter
            Get
                ' Flag columns are sent as Bit with size 0, and each one pairs with a value copied
                ' in AddNew and GetInfoData.
                Return UAUADODBUtil.CriaADODBAParameter("@SomaTotNFIcmsSub_nftp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IncideIcmsFrete_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IncideIcmsFrete_nftp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property SomaTotNfFrete_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@SomaTotNfFrete_nftp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IncideIcmsSeguro_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IncideIcmsSeguro_nftp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property SomaTotNfSeguro_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@SomaTotNfSeguro_nftp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IncideIcmsDespAcess_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IncideIcmsDespAcess_nftp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property SomaTotNfDespAcess_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@SomaTotNfDespAcess_nftp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValDesconto_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDesconto_nftp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseIPI_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseIPI_nftp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBasePisDebito_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBasePisDebito_nftp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValPisDebito_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValPisDebito_nftp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseCofinsDebito_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCofinsDebito_nftp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValCofinsDebito_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValCofinsDebito_nftp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property IncideIPIFrete_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IncideIPIFrete_nftp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IncideIPISeguro_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IncideIPISeguro_nftp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IncideIPIDespAcess_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IncideIPIDespAcess_nftp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IncideIPIDesconto_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IncideIPIDesconto_nftp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValICMSUFDest_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValICMSUFDest_nftp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValICMSDiferido_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValICMSDiferido_nftp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValCMSDesonerado_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValCMSDesonerado_nftp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseCBSIBS_nftp() As UAUADODB.Parameter
            Get
                ' Scale 2 here and in the three properties below, unlike the scale 6 used by the
                ' earlier money-like columns.
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCBSIBS_nftp", UAUADODB.DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        Public Shared ReadOnly Property ValCBS_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValCBS_nftp", UAUADODB.DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        Public Shared ReadOnly Property ValIBSUF_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValIBSUF_nftp", UAUADODB.DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        Public Shared ReadOnly Property ValIBSMunicipio_nftp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValIBSMunicipio_nftp", UAUADODB.DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property


    End Class
#End Region

#Region "ColumnsName"
    <ComClass()>
    Partial Public Class NotaFiscalTotalProdutoColumnNames
        ' Summary:
        '     use para obter o nome das colunas do objeto NotaFiscalTotalProduto , e para 
        '     criar filtros baseado no nome de colunas de outros objetos
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Each property returns its own name as a literal string. A renamed column must be changed
        ''' in the string, not only in the property name, or filters built from it will point to a
        ''' column that does not exist.
        ''' </summary>
        Public ReadOnly Property Empresa_nftp() As String
            Get
                Return ("Empresa_nftp")
            End Get
        End Property
        Public ReadOnly Property NumNf_nftp() As String
            Get
                Return ("NumNf_nftp")
            End Get
        End Property
        Public ReadOnly Property ValTotProd_nftp() As String
            Get
                Return ("ValTotProd_nftp")
            End Get
        End Property
        Public ReadOnly Property ValBaseIcms_nftp() As String
            Get
                Return ("ValBaseIcms_nftp")
            End Get
        End Property
        Public ReadOnly Property ValIcms_nftp() As String
            Get
                Return ("ValIcms_nftp")
            End Get
        End Property
        Public ReadOnly Property ValBaseIcmsSub_nftp() As String
            Get
                Return ("ValBaseIcmsSub_nftp")
            End Get
        End Property
        Public ReadOnly Property ValIcmsSub_nftp() As String
            Get
                Return ("ValIcmsSub_nftp")
            End Get
        End Property
        Public ReadOnly Property ValFrete_nftp() As String
            Get
                Return ("ValFrete_nftp")
            End Get
        End Property
        Public ReadOnly Property ValSeguro_nftp() As String
            Get
                Return ("ValSeguro_nftp")
            End Get
        End Property
        Public ReadOnly Property ValDespAcess_nftp() As String
            Get
                Return ("ValDespAcess_nftp")
            End Get
        End Property
        Public ReadOnly Property ValIpi_nftp() As String
            Get
                Return ("ValIpi_nftp")
            End Get
        End Property
        Public ReadOnly Property SomaTotNFIcmsSub_nftp() As String
            Get
                Return ("SomaTotNFIcmsSub_nftp")
            End Get
        End Property
        Public ReadOnly Property IncideIcmsFrete_nftp() As String
            Get
                Return ("IncideIcmsFrete_nftp")
            End Get
        End Property
        Public ReadOnly Property SomaTotNfFrete_nftp() As String
            Get
                Return ("SomaTotNfFrete_nftp")
            End Get
        End Property
        Public ReadOnly Property IncideIcmsSeguro_nftp() As String
            Get
                Return ("IncideIcmsSeguro_nftp")
            End Get
        End Property
        Public ReadOnly Property SomaTotNfSeguro_nftp() As String
            Get
                Return ("SomaTotNfSeguro_nftp")
            End Get
        End Property
        Public ReadOnly Property IncideIcmsDespAcess_nftp() As String
            Get
                Return ("IncideIcmsDespAcess_nftp")
            End Get
        End Property
        Public ReadOnly Property SomaTotNfDespAcess_nftp() As String
            Get
                Return ("SomaTotNfDespAcess_nftp")
            End Get
        End Property
        Public ReadOnly Property ValDesconto_nftp() As String
            Get
                Return ("ValDesconto_nftp")
            End Get
        End Property
        Public ReadOnly Property ValBaseIPI_nftp() As String
            Get
                Return ("ValBaseIPI_nftp")
            End Get
        End Property
        Public ReadOnly Property ValBasePisDebito_nftp() As String
            Get
                Return ("ValBasePisDebito_nftp")
            End Get
        End Property
        Public ReadOnly Property ValPisDebito_nftp() As String
            Get
                Return ("ValPisDebito_nftp")
            End Get
        End Property
        Public ReadOnly Property ValBaseCofinsDebito_nftp() As String
            Get
                Return ("ValBaseCofinsDebito_nftp")
            End Get
        End Property
        Public ReadOnly Property ValCofinsDebito_nftp() As String
            Get
                Return ("ValCofinsDebito_nftp")
            End Get
        End Property
        Public ReadOnly Property IncideIPIFrete_nftp() As String
            Get
                Return ("IncideIPIFrete_nftp")
            End Get
        End Property
        Public ReadOnly Property IncideIPISeguro_nftp() As String
            Get
                Return ("IncideIPISeguro_nftp")
            End Get
        End Property
        Public ReadOnly Property IncideIPIDespAcess_nftp() As String
            Get
                Return ("IncideIPIDespAcess_nftp")
            End Get
        End Property
        Public ReadOnly Property IncideIPIDesconto_nftp() As String
            Get
                Return ("IncideIPIDesconto_nftp")
            End Get
        End Property
        Public ReadOnly Property ValICMSUFDest_nftp() As String
            Get
                Return ("ValICMSUFDest_nftp")
            End Get
        End Property
        Public ReadOnly Property ValICMSDiferido_nftp() As String
            Get
                Return ("ValICMSDiferido_nftp")
            End Get
        End Property
        Public ReadOnly Property ValCMSDesonerado_nftp() As String
            Get
                Return ("ValCMSDesonerado_nftp")
            End Get
        End Property
        ''' <summary>
        ''' Same pattern as the properties above: the returned text is the column name exactly as it
        ''' is spelled in Parameters and GetPrimaryKeyFields, without the @ prefix.
        ''' </summary>
        Public ReadOnly Property ValBaseCBSIBS_nftp() As String
            Get
                Return ("ValBaseCBSIBS_nftp")
            End Get
        End Property
        Public ReadOnly Property ValCBS_nftp() As String
            Get
                Return ("ValCBS_nftp")
            End Get
        End Property
    End Class
#End Region

End Class
