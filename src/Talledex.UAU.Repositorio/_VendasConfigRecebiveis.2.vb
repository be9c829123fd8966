' Maps rows of the VendasConfigRecebiveis table to and from VendasConfigRecebiveisInfo objects,
' and checks each write before it happens. AddNew, Insert and Alter first run ValidaDados, which
' rejects an info whose Obra_vcr is Nothing; both Delete overloads run ValidaDELETE first. AddNew
' copies an info into a row of the loaded set, while Insert, Alter and the info-based Delete pass
' the info to the base entity. GetInfoData works the other way, reading the current row into a new
' info. Delete also drops the matching row from the loaded set, saving the cursor position and
' filter beforehand and restoring them afterwards.
Partial Public Class _VendasConfigRecebiveis
    
   
   ''' <summary>
   ''' Single entry point for write validation. It runs only the null check, so any rule added here
   ''' applies to AddNew, Insert and Alter together.
   ''' </summary>
   Private Sub ValidaDados(objVendasConfigRecebiveisInfo As VendasConfigRecebiveisInfo)
       Try
		ValidaDadosNotNull(objVendasConfigRecebiveisInfo)
       Catch
           ' A bare Throw rethrows the same exception with its stack trace, so this Try block adds
           ' no handling; the same pattern repeats in every method of the class.
           Throw
       End Try
   End Sub

Private Sub ValidaDELETE(Empresa_vcr As Int16, NumVen_vcr As Int32, Obra_vcr As String)
       Try
       Catch
           Throw
       End Try
   End Sub
   
''' <summary>
''' Collects the names of required fields that are Nothing into a comma-terminated list, and throws
''' ExceptionValoresInvalidos when that list is not empty. Only Obra_vcr is checked, because the
''' other key fields are Int16 and Int32 values and cannot be Nothing.
''' </summary>
Private Sub ValidaDadosNotNull(objVendasConfigRecebiveisInfo As VendasConfigRecebiveisInfo)
       Dim camposObrigatorios As String = ""

       Try
		' Example: an info with Obra_vcr = Nothing gives camposObrigatorios = "Obra_vcr,", with
		' the trailing comma kept, and that string is passed as the exception's second argument.
		If objVendasConfigRecebiveisInfo.Obra_vcr Is Nothing Then
			camposObrigatorios += "Obra_vcr,"
		End If

           If camposObrigatorios <> "" Then
               Throw New ExceptionValoresInvalidos("", camposObrigatorios)
           End If
       Catch
           Throw
       End Try
   End Sub

   ''' <summary>
''' Insere um novo registro no banco
''' </summary>
Public Overloads Sub AddNew(objVendasConfigRecebiveisInfo As VendasConfigRecebiveisInfo)
	Try
		' Validation runs before any row is added, so a rejected info leaves the loaded set
		' unchanged.
		ValidaDados(objVendasConfigRecebiveisInfo)
		
           ' When rows are already loaded, a row is added only if the key lookup ends at EOF.
           ' Otherwise no row is added, and the assignments below overwrite the row the lookup
           ' left current.
           If (Me.RowCount <> 0) Then
	        Me.FindByPrimaryKey(objVendasConfigRecebiveisInfo)
			If (Me.DefaultView.EOF) Then
	           	MyBase.AddNew()
               End If
           Else
               ' An empty set has nothing to match, so a new row is always added.
               MyBase.AddNew()
           End If

           ' Campos obrigatórios
           Me.Empresa_vcr = objVendasConfigRecebiveisInfo.Empresa_vcr
           Me.Obra_vcr = objVendasConfigRecebiveisInfo.Obra_vcr
           Me.NumVen_vcr = objVendasConfigRecebiveisInfo.NumVen_vcr
           			  
           ' Campos não obrigatórios
           If objVendasConfigRecebiveisInfo.IsColumnNull(objVendasConfigRecebiveisInfo.ColumnNames.TipoContrato_vcr) Then
		  Me.SetColumnNull(objVendasConfigRecebiveisInfo.ColumnNames.TipoContrato_vcr)
	    Else
             Me.TipoContrato_vcr = objVendasConfigRecebiveisInfo.TipoContrato_vcr
           End If
           If objVendasConfigRecebiveisInfo.IsColumnNull(objVendasConfigRecebiveisInfo.ColumnNames.TipoAmortizacao_vcr) Then
		  Me.SetColumnNull(objVendasConfigRecebiveisInfo.ColumnNames.TipoAmortizacao_vcr)
	    Else
             Me.TipoAmortizacao_vcr = objVendasConfigRecebiveisInfo.TipoAmortizacao_vcr
           End If
           If objVendasConfigRecebiveisInfo.IsColumnNull(objVendasConfigRecebiveisInfo.ColumnNames.IndicePreObra_vcr) Then
		  Me.SetColumnNull(objVendasConfigRecebiveisInfo.ColumnNames.IndicePreObra_vcr)
	    Else
             Me.IndicePreObra_vcr = objVendasConfigRecebiveisInfo.IndicePreObra_vcr
           End If
           If objVendasConfigRecebiveisInfo.IsColumnNull(objVendasConfigRecebiveisInfo.ColumnNames.IndicePosObra_vcr) Then
		  Me.SetColumnNull(objVendasConfigRecebiveisInfo.ColumnNames.IndicePosObra_vcr)
	    Else
             Me.IndicePosObra_vcr = objVendasConfigRecebiveisInfo.IndicePosObra_vcr
           End If
           If objVendasConfigRecebiveisInfo.IsColumnNull(objVendasConfigRecebiveisInfo.ColumnNames.JurosAnual_vcr) Then
		  Me.SetColumnNull(objVendasConfigRecebiveisInfo.ColumnNames.JurosAnual_vcr)
	    Else
             Me.JurosAnual_vcr = objVendasConfigRecebiveisInfo.JurosAnual_vcr
           End If
           If objVendasConfigRecebiveisInfo.IsColumnNull(objVendasConfigRecebiveisInfo.ColumnNames.AplicacaoJuros_vcr) Then
		  Me.SetColumnNull(objVendasConfigRecebiveisInfo.ColumnNames.AplicacaoJuros_vcr)
	    Else
             Me.AplicacaoJuros_vcr = objVendasConfigRecebiveisInfo.AplicacaoJuros_vcr
           End If
       Catch
           Throw
       End Try
   End Sub

   ''' <summary>
''' Insere um novo registro no banco
''' </summary>
Public Sub Insert(objVendasConfigRecebiveisInfo As VendasConfigRecebiveisInfo)
       Try
   		' Unlike AddNew, Insert does not touch the loaded set here; it validates the info and
   		' passes the whole object to the base Insert.
   		ValidaDados(objVendasConfigRecebiveisInfo)
       
	    MyBase.Insert(objVendasConfigRecebiveisInfo)

       Catch
           Throw
       End Try
   End Sub
   ''' <summary>
''' Altera um registro no banco de dados
''' </summary>	
Public Sub Alter(objVendasConfigRecebiveisInfo As VendasConfigRecebiveisInfo)
       Try
	    ' Uses the same validation as Insert, and the base Alter then receives the info object.
	    ValidaDados(objVendasConfigRecebiveisInfo)
  			
	    MyBase.Alter(objVendasConfigRecebiveisInfo)
       Catch
           Throw
       End Try
   End Sub

   ''' <summary>
''' Delete por chave primária
''' </summary>	
Public Sub Delete(Empresa_vcr As Int16, NumVen_vcr As Int32, Obra_vcr As String)
       Try
		ValidaDELETE(Empresa_vcr, NumVen_vcr, Obra_vcr)
   		
           ' Builds an info holding only the three key fields and forwards it to the info-based
           ' overload, which runs ValidaDELETE again with the same values.
           Dim objDel As New VendasConfigRecebiveisInfo
		objDel.Empresa_vcr = Empresa_vcr
		objDel.NumVen_vcr = NumVen_vcr
		objDel.Obra_vcr = Obra_vcr
   
	    Delete(objDel)
       Catch
           Throw
       End Try
   End Sub

   ''' <summary>
''' Delete por informações
''' </summary>	
Public Sub Delete(objVendasConfigRecebiveisInfo As VendasConfigRecebiveisInfo)
	Dim _VendasConfigRecebiveis As New VendasConfigRecebiveis
       Try
		ValidaDELETE(objVendasConfigRecebiveisInfo.Empresa_vcr, objVendasConfigRecebiveisInfo.NumVen_vcr, objVendasConfigRecebiveisInfo.Obra_vcr)
  			
	    ' The base delete runs first, and the local cleanup below runs only if that call returns
	    ' without throwing.
	    MyBase.Delete(objVendasConfigRecebiveisInfo)	
           ' Preservar o filtro para restaurar apos o delete
           If (Me.RowCount <> 0) Then
               Me.ArmazenarPosicaoEFiltro()
			' The lookup uses a new info holding only the key fields, not the caller's object.
			Dim objVendasConfigRecebiveisInfo2 As VendasConfigRecebiveisInfo = New VendasConfigRecebiveisInfo
			objVendasConfigRecebiveisInfo2.Empresa_vcr = objVendasConfigRecebiveisInfo.Empresa_vcr
			objVendasConfigRecebiveisInfo2.NumVen_vcr = objVendasConfigRecebiveisInfo.NumVen_vcr
			objVendasConfigRecebiveisInfo2.Obra_vcr = objVendasConfigRecebiveisInfo.Obra_vcr
			' This lookup moves the view, which is why the position and filter were saved just
			' before it.
			Me.FindByPrimaryKey(objVendasConfigRecebiveisInfo2)
			If (Not Me.DefaultView.EOF) Then
                   ' Removes only the current row from the loaded set and accepts that change, so
                   ' the deleted record neither stays visible nor remains pending in memory.
                   Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                   Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				
               End If
               ' Runs whether or not a matching row was found, and puts back what
               ' ArmazenarPosicaoEFiltro saved.
               Me.RestaurarPosicaoFiltro()

           End If
       Catch
           Throw
       End Try
End Sub
   ''' <summary>
   ''' Reads the current row into a new info through this class's typed properties, which read
   ''' whichever row the view is on.
   ''' </summary>
   Public Function GetInfoData() As VendasConfigRecebiveisInfo
   	Dim objVendasConfigRecebiveisInfo As VendasConfigRecebiveisInfo = New VendasConfigRecebiveisInfo

       ' An empty info object is returned when the set is at BOF or EOF, which in ADO means it
       ' has no current row.
       If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then
	
		' Key fields are copied without a null check. Each optional field below is copied only
		' when its column is not null; otherwise that field keeps the value it had when the info
		' was created.
		objVendasConfigRecebiveisInfo.Empresa_vcr = Empresa_vcr
	
		
		objVendasConfigRecebiveisInfo.Obra_vcr = Obra_vcr
	
		
		objVendasConfigRecebiveisInfo.NumVen_vcr = NumVen_vcr
	
	
           If Not IsColumnNull(ColumnNames.TipoContrato_vcr) Then
           	objVendasConfigRecebiveisInfo.TipoContrato_vcr = TipoContrato_vcr
		End If
	
		
           If Not IsColumnNull(ColumnNames.TipoAmortizacao_vcr) Then
           	objVendasConfigRecebiveisInfo.TipoAmortizacao_vcr = TipoAmortizacao_vcr
		End If
	
		
           If Not IsColumnNull(ColumnNames.IndicePreObra_vcr) Then
           	objVendasConfigRecebiveisInfo.IndicePreObra_vcr = IndicePreObra_vcr
		End If
	
		
           If Not IsColumnNull(ColumnNames.IndicePosObra_vcr) Then
           	objVendasConfigRecebiveisInfo.IndicePosObra_vcr = IndicePosObra_vcr
		End If
	
		
           If Not IsColumnNull(ColumnNames.JurosAnual_vcr) Then
           	objVendasConfigRecebiveisInfo.JurosAnual_vcr = JurosAnual_vcr
		End If
	
		
           If Not IsColumnNull(ColumnNames.AplicacaoJuros_vcr) Then
           	objVendasConfigRecebiveisInfo.AplicacaoJuros_vcr = AplicacaoJuros_vcr
		End If
	
		
       End If
	
       Return objVendasConfigRecebiveisInfo
	
   End Function


End Class
