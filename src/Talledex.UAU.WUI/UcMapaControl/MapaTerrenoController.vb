' Builds, as one string, a complete HTML page that shows a Google Maps map. On that map the user
' places markers, and the page draws the convex polygon around them. An address box with jQuery UI
' autocomplete moves the map to a searched address. ConstruirMapaTerreno drives the work:
' CriarFuncoesHeadPagina describes each generated JavaScript function as a FuncaoPagina,
' CriarElementosHead wraps those functions, the shared globals and the library references into
' head elements, and CriarElementosBodyPagina adds the form and map container. The HtmlPagina
' field then renders the page. Coordenadas must be set before ConstruirMapaTerreno, because its
' value is embedded in the script as gstrCoordenadas.
Imports Talledex.UAU.WUI.Html.Gerador
Imports System.Text

Namespace UcMapaControl
    Public Class MapaTerrenoController
        ''' <summary>
        ''' Page generator reused by every ConstruirMapaTerreno call; each call replaces its head
        ''' and body content, so it carries no output over between calls.
        ''' </summary>
        Private oHtml As New Talledex.UAU.WUI.Html.Gerador.HtmlPagina()
        ''' <summary>
        ''' Saved points as text, read on the page's first load by the generated
        ''' ConverterStringParaCoordenadas, which splits on ';' and then ','. For example,
        ''' "-23.5,-46.6;-23.6,-46.7" becomes two LatLng points.
        ''' </summary>
        Private _Coordenadas As String

        Public Property Coordenadas As String
            Get
                Return _Coordenadas
            End Get
            Set(value As String)
                _Coordenadas = value
            End Set
        End Property

        ''' <summary>
        ''' Produces the declarations of the JavaScript globals that every generated function reads
        ''' and writes. They are emitted at the top of the inline script so they exist before any
        ''' function runs. The infowindow line calls google.maps at script parse time, so this
        ''' script must follow the Maps API script tag.
        ''' </summary>
        Private Function CriarVariaveisGlobais()
            Try
                Dim stbCarregarVariaveis As New StringBuilder
                stbCarregarVariaveis.AppendLine("var geocoder;")
                ' marcadores holds Marker objects and coordenadas holds LatLng points;
                ' calcularVertices rebuilds coordenadas from marcadores, and CoordsTratadas
                ' receives the polygon vertices that GetCoordenadas serializes.
                stbCarregarVariaveis.AppendLine("var marcadores = [];")
                stbCarregarVariaveis.AppendLine("var coordenadas = [];")
                stbCarregarVariaveis.AppendLine("var CoordsTratadas = [];")
                stbCarregarVariaveis.AppendLine("var mapa = null;")
                stbCarregarVariaveis.AppendLine("var polyline;")
                ' Address geocoded by SetarLocalizacaoInicial when it is called with no argument,
                ' which centers the map on the country on first load.
                stbCarregarVariaveis.AppendLine("var NomePais = 'Brazil';")
                ' Stays true only for the first Inicializar run; the address search paths set it
                ' to false before rebuilding the map, which stops saved coordinates from being
                ' re-parsed and skips the country geocode.
                stbCarregarVariaveis.AppendLine("var blnInicializarLocal=true;")
                stbCarregarVariaveis.AppendLine("var infowindow = new google.maps.InfoWindow({size: new google.maps.Size(150, 50)});")

                ' The value is escaped before it goes inside single quotes, so quotes, backslashes
                ' or angle brackets in it cannot end the string literal or the script element. A
                ' null or empty Coordenadas yields '', which makes Inicializar skip parsing.
                stbCarregarVariaveis.AppendLine("var gstrCoordenadas='" + CodificarTextoJavaScript(Coordenadas) + "';")
                Return stbCarregarVariaveis.ToString
            Catch ex As Exception
                Throw
            End Try
        End Function

        Private Shared Function CodificarTextoJavaScript(valor As String) As String
            If String.IsNullOrEmpty(valor) Then Return String.Empty
            Dim stbTexto As New StringBuilder(valor.Length)
            For Each caractere As Char In valor
                ' Control characters such as newline and tab, and the two Unicode line and
                ' paragraph separators, are escaped as well as quotes, backslash, angle brackets
                ' and ampersand, since any of them inside the literal could break the script.
                If caractere = "\"c OrElse caractere = "'"c OrElse caractere = """"c OrElse caractere = "<"c OrElse caractere = ">"c OrElse caractere = "&"c _
                    OrElse Char.IsControl(caractere) OrElse caractere = ChrW(&H2028) OrElse caractere = ChrW(&H2029) Then
                    stbTexto.AppendFormat("\u{0:x4}", AscW(caractere))
                Else
                    stbTexto.Append(caractere)
                End If
            Next
            Return stbTexto.ToString()
        End Function

        ''' <summary>
        ''' Assembles the head in a fixed order: viewport meta, then the Maps API, jQuery and jQuery
        ''' UI scripts, then the autocomplete style and the inline script. The inline script calls
        ''' google.maps and $ while it is parsed, so the library tags must come before it. Each
        ''' element is a fresh ElementoPagina, because the list keeps references to the objects it
        ''' is given.
        ''' </summary>
        Private Function CriarElementosHead(funcoes As List(Of FuncaoPagina)) As List(Of ElementoPagina)
            Try
                Dim cEleHea As New ElementoPagina
                Dim lstEleHea As New List(Of ElementoPagina)
                Dim stbCode As New StringBuilder

                cEleHea.TipoElemento = "meta"
                cEleHea.ListaAtributos = CriarAtributosMeta()
                lstEleHea.Add(cEleHea)

                cEleHea = New ElementoPagina
                cEleHea.TipoElemento = "script"
                cEleHea.ListaAtributos = CriarAtributosRefGoogleMapsApi()
                lstEleHea.Add(cEleHea)

                cEleHea = New ElementoPagina
                cEleHea.TipoElemento = "script"
                cEleHea.ListaAtributos = CriarAtributosJQuery()
                lstEleHea.Add(cEleHea)

                cEleHea = New ElementoPagina
                cEleHea.TipoElemento = "script"
                cEleHea.ListaAtributos = CriarAtributosJQueryUI()
                lstEleHea.Add(cEleHea)

                ' With an empty function list, neither the style nor the inline script is emitted,
                ' so the page gets the library references but no map behavior.
                If funcoes.Count > 0 Then
                    cEleHea = New ElementoPagina
                    cEleHea.TipoElemento = "style"
                    cEleHea.ListaAtributos = CriarAtributosStyleAutoComplete()
                    cEleHea.ConteudoElemento = RetornaStyleAutoComplete()
                    lstEleHea.Add(cEleHea)

                    For Each itmFuncao As FuncaoPagina In funcoes
                        ' Ordinary functions get the "function " keyword before the text from
                        ' RetornaFuncao. The jQuery entry is emitted as it is, because its text is
                        ' already a complete ready call.
                        stbCode.AppendLine(String.Format(IIf(itmFuncao.TipoFuncao = FuncaoPagina.EnumTipoFuncao.javascript, "function {0}", "{0}"), itmFuncao.RetornaFuncao))
                    Next

                    If stbCode.Length > 0 Then
                        cEleHea = New ElementoPagina
                        cEleHea.TipoElemento = "script"
                        ' Globals come first, then the function declarations, and last the
                        ' registration of Inicializar for the window load event. Inicializar
                        ' therefore runs only after the body, including map_canvas, exists.
                        cEleHea.ConteudoElemento = CriarVariaveisGlobais() & " " & stbCode.ToString & " google.maps.event.addDomListener(window, 'load', Inicializar);"
                        lstEleHea.Add(cEleHea)
                    End If
                End If

                Return lstEleHea
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The function list is built before the head elements, because CriarElementosHead reads it
        ''' to decide whether to emit the style and the inline script.
        ''' </summary>
        Private Function CriarElementosHeadPagina() As HeadPagina
            Try
                Dim cHead As New HeadPagina
                cHead.ListaFuncoesHead = CriarFuncoesHeadPagina()

                cHead.ListaElementoHead = CriarElementosHead(cHead.ListaFuncoesHead)
                Return cHead

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Body elements are returned in display order: label, address text box, search button,
        ''' then the map container. Their ids (txtEndereco, map_canvas) are the ones the generated
        ''' JavaScript looks up.
        ''' </summary>
        Private Function CriarElementosBodyPagina() As List(Of ElementoPagina)
            Try
                Dim cEleBdy As New ElementoPagina
                Dim lstEleBdy As New List(Of ElementoPagina)

                cEleBdy.TipoElemento = "label"
                cEleBdy.ListaAtributos = CriarAtributosLabelLblEndereco()
                cEleBdy.ConteudoElemento = "<b>Endereço</b>"
                lstEleBdy.Add(cEleBdy)

                cEleBdy = New ElementoPagina
                cEleBdy.TipoElemento = "input"
                cEleBdy.ListaAtributos = CriarAtributosInputTxtEndereco()
                lstEleBdy.Add(cEleBdy)

                cEleBdy = New ElementoPagina
                cEleBdy.TipoElemento = "input"
                cEleBdy.ListaAtributos = CriarAtributosInputSubmitBtnEndereco()
                lstEleBdy.Add(cEleBdy)

                cEleBdy = New ElementoPagina
                cEleBdy.TipoElemento = "div"
                cEleBdy.ListaAtributos = CriarAtributosMap_Canvas()
                lstEleBdy.Add(cEleBdy)

                Return lstEleBdy

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Public entry point: builds the head and body afresh and wraps the rendered markup in a
        ''' doctype and an html element that carries the XHTML namespace. Set Coordenadas before
        ''' calling this method, or the saved points will be missing from the page.
        ''' </summary>
        Public Function ConstruirMapaTerreno() As String
            Try
                oHtml.UtilizaHead = True
                oHtml.ConteudoHead = CriarElementosHeadPagina()
                oHtml.ConteudoBody = CriarElementosBodyPagina()

                Return String.Format("<!DOCTYPE html><html xmlns=""http://www.w3.org/1999/xhtml"">{0}</html>", oHtml.ExibirHtmlPagina)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds the attributes of the Maps API script tag. The query asks for Brazilian
        ''' Portuguese results and labels, which both the map and the geocoder used by the search
        ''' box pick up.
        ''' </summary>
        Private Function CriarAtributosRefGoogleMapsApi() As List(Of AtributoElemento)
            Try
                Dim cAtrEle As New AtributoElemento("type", "text/javascript")
                Dim lstAtrEle As New List(Of AtributoElemento)(New AtributoElemento() {cAtrEle})

                cAtrEle = New AtributoElemento("src", "http://maps.google.com/maps/api/js?v=3.1&sensor=false&language=pt-BR")
                lstAtrEle.Add(cAtrEle)

                Return lstAtrEle
            Catch ex As Exception
                Throw
            End Try
        End Function

        Private Function CriarAtributosJQuery() As List(Of AtributoElemento)
            Try
                Dim cAtrEle As New AtributoElemento("type", "text/javascript")
                Dim lstAtrEle As New List(Of AtributoElemento)(New AtributoElemento() {cAtrEle})

                cAtrEle = New AtributoElemento("src", "http://code.jquery.com/jquery-1.8.3.min.js")
                lstAtrEle.Add(cAtrEle)

                Return lstAtrEle
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The autocomplete widget used by the ready handler comes from jQuery UI, which depends on
        ''' jQuery; this tag is therefore added after the jQuery tag.
        ''' </summary>
        Private Function CriarAtributosJQueryUI() As List(Of AtributoElemento)
            Try
                Dim cAtrEle As New AtributoElemento("type", "text/javascript")
                Dim lstAtrEle As New List(Of AtributoElemento)(New AtributoElemento() {cAtrEle})

                cAtrEle = New AtributoElemento("src", "http://ajax.googleapis.com/ajax/libs/jqueryui/1.9.2/jquery-ui.js")
                lstAtrEle.Add(cAtrEle)

                Return lstAtrEle
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The viewport meta sets the initial scale to 1 and disables user scaling on mobile
        ''' browsers, so pinch gestures act on the map rather than the page.
        ''' </summary>
        Private Function CriarAtributosMeta() As List(Of AtributoElemento)
            Try
                Dim cAtrEle As New AtributoElemento("name", "viewport")
                Dim lstAtrEle As New List(Of AtributoElemento)(New AtributoElemento() {cAtrEle})

                cAtrEle = New AtributoElemento("content", "initial-scale=1.0, user-scalable=no")
                lstAtrEle.Add(cAtrEle)

                Return lstAtrEle
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Gives the style element only its type; the CSS rules themselves come from
        ''' RetornaStyleAutoComplete.
        ''' </summary>
        Private Function CriarAtributosStyleAutoComplete() As List(Of AtributoElemento)
            Try
                Dim cAtrEle As New AtributoElemento("type", "text/css")
                Dim lstAtrEle As New List(Of AtributoElemento)(New AtributoElemento() {cAtrEle})

                Return lstAtrEle
            Catch ex As Exception
                Throw
            End Try
        End Function
#Region "Body"
        ''' <summary>
        ''' The map container gets a fixed pixel size, because Google Maps draws nothing into an
        ''' element whose height is zero; its id must match the getElementById call in Inicializar.
        ''' </summary>
        Private Function CriarAtributosMap_Canvas() As List(Of AtributoElemento)
            Try
                Dim cAtrEle As New AtributoElemento("id", "map_canvas")
                Dim lstAtrEle As New List(Of AtributoElemento)(New AtributoElemento() {cAtrEle})

                cAtrEle = New AtributoElemento("style", "width:580px; height:495px")
                lstAtrEle.Add(cAtrEle)

                Return lstAtrEle
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The id txtEndereco is shared by the label's for attribute, the button's onclick, the
        ''' autocomplete selector, and the code that writes the geocoded address back into the box.
        ''' </summary>
        Private Function CriarAtributosInputTxtEndereco() As List(Of AtributoElemento)
            Try
                Dim cAtrEle As New AtributoElemento("id", "txtEndereco")
                Dim lstAtrEle As New List(Of AtributoElemento)(New AtributoElemento() {cAtrEle})

                cAtrEle = New AtributoElemento("style", "width:400px;")
                lstAtrEle.Add(cAtrEle)

                cAtrEle = New AtributoElemento("type", "text")
                lstAtrEle.Add(cAtrEle)

                Return lstAtrEle
            Catch ex As Exception
                Throw
            End Try
        End Function

        Private Function CriarAtributosLabelLblEndereco() As List(Of AtributoElemento)
            Try
                Dim cAtrEle As New AtributoElemento("id", "lblEndereco")
                Dim lstAtrEle As New List(Of AtributoElemento)(New AtributoElemento() {cAtrEle})

                cAtrEle = New AtributoElemento("style", "padding-right:4px")
                lstAtrEle.Add(cAtrEle)

                cAtrEle = New AtributoElemento("for", "txtEndereco")
                lstAtrEle.Add(cAtrEle)

                Return lstAtrEle
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The button passes the current text to SetarLocalizacaoInicial. Because the argument is
        ''' defined, that function clears the markers and rebuilds the map around the first geocoded
        ''' result instead of just recentering.
        ''' </summary>
        Private Function CriarAtributosInputSubmitBtnEndereco() As List(Of AtributoElemento)
            Try
                Dim cAtrEle As New AtributoElemento("id", "btnEndereco")
                Dim lstAtrEle As New List(Of AtributoElemento)(New AtributoElemento() {cAtrEle})

                cAtrEle = New AtributoElemento("type", "submit")
                lstAtrEle.Add(cAtrEle)

                cAtrEle = New AtributoElemento("value", "Pesquisar")
                lstAtrEle.Add(cAtrEle)

                cAtrEle = New AtributoElemento("title", "Pesquisar endereço")
                lstAtrEle.Add(cAtrEle)

                cAtrEle = New AtributoElemento("onclick", "SetarLocalizacaoInicial($('#txtEndereco').val())")
                lstAtrEle.Add(cAtrEle)

                Return lstAtrEle
            Catch ex As Exception
                Throw
            End Try
        End Function
#End Region
#Region "Functions"
        ''' <summary>
        ''' Lists the 16 generated script pieces in emission order: 15 named functions and, last,
        ''' the jQuery ready call. Function declarations are hoisted by JavaScript, so the ready
        ''' handler and the load registration can refer to any of them whatever their position.
        ''' </summary>
        Private Function CriarFuncoesHeadPagina() As List(Of FuncaoPagina)
            Try
                Dim cFuncao As New FuncaoPagina
                Dim lstFunc As New List(Of FuncaoPagina)
                Dim objStb As New StringBuilder

                cFuncao = RetornaFuncOrdenarPoligonoConvexo()
                lstFunc.Add(cFuncao)

                cFuncao = New FuncaoPagina()
                cFuncao = RetornaFuncVerificaEstaAEsqueda()
                lstFunc.Add(cFuncao)

                cFuncao = New FuncaoPagina()
                cFuncao = RetornaFuncConfigurarMarcadoresMapa()
                lstFunc.Add(cFuncao)

                cFuncao = New FuncaoPagina()
                cFuncao = RetornaFuncInicializarVariaveis()
                lstFunc.Add(cFuncao)

                cFuncao = New FuncaoPagina()
                cFuncao = RetornaFuncInicializar()
                lstFunc.Add(cFuncao)

                cFuncao = New FuncaoPagina()
                cFuncao = RetornaFuncInicializarMarcadores()
                lstFunc.Add(cFuncao)

                cFuncao = New FuncaoPagina()
                cFuncao = RetornaFuncRemoverMarcador()
                lstFunc.Add(cFuncao)

                cFuncao = New FuncaoPagina()
                cFuncao = RetornaFuncCriarMarcador()
                lstFunc.Add(cFuncao)

                cFuncao = New FuncaoPagina()
                cFuncao = RetornaFuncCalcularVertices()
                lstFunc.Add(cFuncao)

                cFuncao = New FuncaoPagina()
                cFuncao = RetornaFuncOrdenarPontoX()
                lstFunc.Add(cFuncao)

                cFuncao = New FuncaoPagina()
                cFuncao = RetornaFuncOrdenarPontoY()
                lstFunc.Add(cFuncao)

                cFuncao = New FuncaoPagina()
                cFuncao = RetornaFuncMontarPolygonConvexo()
                lstFunc.Add(cFuncao)

                cFuncao = New FuncaoPagina()
                cFuncao = RetornaFuncSetarLocalizacaoInicial()
                lstFunc.Add(cFuncao)

                cFuncao = New FuncaoPagina()
                cFuncao = RetornaFuncGetCoordenadas()
                lstFunc.Add(cFuncao)

                cFuncao = New FuncaoPagina()
                cFuncao = RetornaFuncConverterStringParaCoordenadas()
                lstFunc.Add(cFuncao)

                cFuncao = New FuncaoPagina()
                cFuncao = CriarReadyJQuery()
                lstFunc.Add(cFuncao)

                Return lstFunc
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' CSS for the jQuery UI autocomplete menu under the address box. The menu is
        ''' fixed-positioned, white, and 493px wide, with a hover highlight, and the accessible
        ''' helper text jQuery UI adds is hidden.
        ''' </summary>
        Private Function RetornaStyleAutoComplete() As String
            Try
                Dim stbStyle As New StringBuilder
                stbStyle.AppendLine(".ui-autocomplete {")
                stbStyle.AppendLine("background: #fff;")
                stbStyle.AppendLine("border-top: 1px solid #ccc;")
                stbStyle.AppendLine("cursor: pointer;")
                stbStyle.AppendLine("font: 15px 'Open Sans',Arial;")
                stbStyle.AppendLine("margin-right: 3px;")
                stbStyle.AppendLine("width: 493px !important;")
                stbStyle.AppendLine("position: fixed;")
                stbStyle.AppendLine("}")
                stbStyle.AppendLine(".ui-autocomplete .ui-menu-item {")
                stbStyle.AppendLine("list-style: none outside none;")
                stbStyle.AppendLine("padding: 7px 0 9px 10px;")
                stbStyle.AppendLine("}")
                stbStyle.AppendLine(".ui-autocomplete .ui-menu-item:hover { background: #eee }")
                stbStyle.AppendLine(".ui-autocomplete .ui-corner-all {")
                stbStyle.AppendLine("color: #666 !important;")
                stbStyle.AppendLine("display: block;")
                stbStyle.AppendLine("}")
                stbStyle.AppendLine(".ui-helper-hidden-accessible { display:none;}")
                Return stbStyle.ToString
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Generates a monotone-chain convex hull, using lng as x and lat as y. Input must be
        ''' sorted by lng ascending, ties by lat, as calcularVertices does. The hull is written into
        ''' ResultVetor counterclockwise from the leftmost-lowest point, ends with that point
        ''' repeated, and the function returns the vertex count. For A(0,0), D(1,-1), B(1,1),
        ''' C(2,0), written as (lng,lat): the lower chain keeps A, D, C; B lies above line A–C and
        ''' is skipped. The upper chain then adds B and A, giving [A,D,C,B,A] and a return value of
        ''' 5.
        ''' </summary>
        Private Function RetornaFuncOrdenarPoligonoConvexo() As FuncaoPagina
            Try
                Dim cFuncao As New FuncaoPagina
                Dim lstParam As New List(Of ParametroFuncao)
                Dim cParFun As New ParametroFuncao
                Dim stbCorpoFunc As New StringBuilder

                cParFun.NomeParametroFuncao = "vCoordenadas"
                lstParam.Add(cParFun)

                cParFun = New ParametroFuncao
                cParFun.NomeParametroFuncao = "QtdeCoord"
                lstParam.Add(cParFun)

                cParFun = New ParametroFuncao
                cParFun.NomeParametroFuncao = "ResultVetor"
                lstParam.Add(cParFun)

                cFuncao.SetaParametrosFuncao = lstParam

                cFuncao.NomeFuncao = "OrdenarPoligonoConvexo"

                stbCorpoFunc.AppendLine("{")
                stbCorpoFunc.AppendLine("    var base = 0,")
                stbCorpoFunc.AppendLine("    top = (-1);")
                stbCorpoFunc.AppendLine("    var i; ")
                stbCorpoFunc.AppendLine("    var minmin = 0,minmax;")
                ' Reading element 0 needs at least one point; MontarPolygonConvexo only calls this
                ' with four or more.
                stbCorpoFunc.AppendLine("    var xmin = vCoordenadas[0].lng();")
                stbCorpoFunc.AppendLine("    for (i = 1; i < QtdeCoord; i++) {")
                stbCorpoFunc.AppendLine("        if (vCoordenadas[i].lng() != xmin) {")
                stbCorpoFunc.AppendLine("            break;")
                stbCorpoFunc.AppendLine("        }")
                stbCorpoFunc.AppendLine("    }")
                ' minmin..minmax spans the leading points that share the smallest lng; the loop
                ' stops at the first point with a different lng.
                stbCorpoFunc.AppendLine("    minmax = i - 1;")
                ' When every point has the same lng, the hull is a vertical segment. For lat 1, 2,
                ' 3 at one lng, the loop ends with i = 3, minmax = 2, and the result is [p0, p2,
                ' p0] with count 3.
                stbCorpoFunc.AppendLine("    if (minmax == QtdeCoord - 1) {")
                stbCorpoFunc.AppendLine("        ResultVetor[++top] = vCoordenadas[minmin];")
                stbCorpoFunc.AppendLine("        if (vCoordenadas[minmax].lat() != vCoordenadas[minmin].lat())")
                stbCorpoFunc.AppendLine("            ResultVetor[++top] = vCoordenadas[minmax];")
                stbCorpoFunc.AppendLine("        ResultVetor[++top] = vCoordenadas[minmin];")
                stbCorpoFunc.AppendLine("        return top + 1;")
                stbCorpoFunc.AppendLine("    }")
                stbCorpoFunc.AppendLine("    var maxmin, maxmax = QtdeCoord - 1;")
                stbCorpoFunc.AppendLine("    var xmax = vCoordenadas[QtdeCoord - 1].lng();")
                ' Mirrors the first scan from the right: maxmin..maxmax spans the trailing points
                ' that share the largest lng.
                stbCorpoFunc.AppendLine("    for (i = QtdeCoord - 2; i >= 0; i--) {")
                stbCorpoFunc.AppendLine("        if (vCoordenadas[i].lng() != xmax) {")
                stbCorpoFunc.AppendLine("            break;")
                stbCorpoFunc.AppendLine("        }")
                stbCorpoFunc.AppendLine("    }")
                stbCorpoFunc.AppendLine("        maxmin = i + 1;")
                stbCorpoFunc.AppendLine("    ResultVetor[++top] = vCoordenadas[minmin];")
                stbCorpoFunc.AppendLine("    i = minmax;")
                ' Lower chain: points on or above the line minmin→maxmin cannot be on the lower
                ' hull and are skipped, except maxmin itself. Before each push, the stack is
                ' popped until the last two vertices and the new point make a strict left turn.
                stbCorpoFunc.AppendLine("    while (++i <= maxmin) {")
                stbCorpoFunc.AppendLine("        if (EstaAEsqueda(vCoordenadas[minmin], vCoordenadas[maxmin], vCoordenadas[i]) >= 0 && i < maxmin) {")
                stbCorpoFunc.AppendLine("            continue;")
                stbCorpoFunc.AppendLine("        }")
                stbCorpoFunc.AppendLine("        while (top > 0) { ")
                stbCorpoFunc.AppendLine("            if (EstaAEsqueda(ResultVetor[top - 1], ResultVetor[top], vCoordenadas[i]) > 0) {")
                stbCorpoFunc.AppendLine("                break; ")
                stbCorpoFunc.AppendLine("            }else{")
                stbCorpoFunc.AppendLine("                top--; ")
                stbCorpoFunc.AppendLine("            }")
                stbCorpoFunc.AppendLine("        }")
                stbCorpoFunc.AppendLine("        ResultVetor[++top] = vCoordenadas[i]; ")
                stbCorpoFunc.AppendLine("    }")
                stbCorpoFunc.AppendLine("    if (maxmax != maxmin) { ")
                stbCorpoFunc.AppendLine("       ResultVetor[++top] = vCoordenadas[maxmax]; ")
                stbCorpoFunc.AppendLine("    }")
                ' bot records where the upper chain starts, so the popping below never removes
                ' vertices of the finished lower chain.
                stbCorpoFunc.AppendLine("    bot = top;")
                stbCorpoFunc.AppendLine("    i = maxmin;")
                ' Upper chain, walked from right to left: points on or below the line
                ' maxmax→minmax are skipped, except minmax, and the same strict-left-turn popping
                ' applies above bot.
                stbCorpoFunc.AppendLine("    while (--i >= minmax) {")
                stbCorpoFunc.AppendLine("        if (EstaAEsqueda(vCoordenadas[maxmax], vCoordenadas[minmax], vCoordenadas[i]) >= 0 && i > minmax) {")
                stbCorpoFunc.AppendLine("            continue;")
                stbCorpoFunc.AppendLine("        }")
                stbCorpoFunc.AppendLine("        while (top > bot) {")
                stbCorpoFunc.AppendLine("            if (EstaAEsqueda(ResultVetor[top - 1], ResultVetor[top], vCoordenadas[i]) > 0) {")
                stbCorpoFunc.AppendLine("                break;")
                stbCorpoFunc.AppendLine("            }else {")
                stbCorpoFunc.AppendLine("                top--;")
                stbCorpoFunc.AppendLine("            }")
                stbCorpoFunc.AppendLine("        }")
                stbCorpoFunc.AppendLine("        ResultVetor[++top] = vCoordenadas[i];")
                stbCorpoFunc.AppendLine("    }")
                ' When several points share the smallest lng, the chain ends at minmax, so minmin
                ' is appended to close the outline at its starting vertex.
                stbCorpoFunc.AppendLine("    if (minmax != minmin) {")
                stbCorpoFunc.AppendLine("        ResultVetor[++top] = vCoordenadas[minmin];")
                stbCorpoFunc.AppendLine("    }")
                stbCorpoFunc.AppendLine("    return top + 1;")
                stbCorpoFunc.AppendLine("}")
                cFuncao.ConteudoFuncao = stbCorpoFunc.ToString()
                Return cFuncao
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' EstaAEsqueda returns the 2D cross product of P0→P1 and P0→P2, with lng as x and lat as
        ''' y: positive when P2 is to the left (counterclockwise), zero when collinear, negative
        ''' when to the right. For P0=(0,0), P1=(1,0), P2=(0,1), written as (lng,lat), it gives 1·1
        ''' − 0·0 = 1.
        ''' </summary>
        Private Function RetornaFuncVerificaEstaAEsqueda() As FuncaoPagina
            Try
                Dim cFuncao As New FuncaoPagina
                Dim lstParam As New List(Of ParametroFuncao)
                Dim cParFun As New ParametroFuncao

                cParFun.NomeParametroFuncao = "P0"
                lstParam.Add(cParFun)

                cParFun = New ParametroFuncao
                cParFun.NomeParametroFuncao = "P1"
                lstParam.Add(cParFun)

                cParFun = New ParametroFuncao
                cParFun.NomeParametroFuncao = "P2"
                lstParam.Add(cParFun)

                cFuncao.SetaParametrosFuncao = lstParam

                cFuncao.NomeFuncao = "EstaAEsqueda"

                cFuncao.ConteudoFuncao = "{return (P1.lng() - P0.lng()) * (P2.lat() - P0.lat()) - (P2.lng() - P0.lng()) * (P1.lat() - P0.lat());}"

                Return cFuncao
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Attaches every stored marker to the given map; passing null removes them from display
        ''' but leaves the marcadores array untouched.
        ''' </summary>
        Private Function RetornaFuncConfigurarMarcadoresMapa() As FuncaoPagina
            Try
                Dim cFuncao As New FuncaoPagina
                Dim lstParam As New List(Of ParametroFuncao)
                Dim cParFun As New ParametroFuncao
                Dim stbCorpoFunc As New StringBuilder

                cParFun.NomeParametroFuncao = "map"
                lstParam.Add(cParFun)

                cFuncao.SetaParametrosFuncao = lstParam

                cFuncao.NomeFuncao = "ConfigurarMarcadoresMapa"

                stbCorpoFunc.AppendLine("{")
                stbCorpoFunc.AppendLine("    for (var i = 0; i < marcadores.length; i++) {")
                stbCorpoFunc.AppendLine("        marcadores[i].setMap(map);")
                stbCorpoFunc.AppendLine("    }")
                stbCorpoFunc.AppendLine("}")
                cFuncao.ConteudoFuncao = stbCorpoFunc.ToString()
                Return cFuncao
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Clears all point state before a new search. Markers are detached before the array is
        ''' emptied, because once the array is gone, nothing references them to remove them from the
        ''' map. The polygon is removed only if one was ever created.
        ''' </summary>
        Private Function RetornaFuncInicializarVariaveis() As FuncaoPagina
            Try
                Dim cFuncao As New FuncaoPagina
                Dim stbCorpoFunc As New StringBuilder

                cFuncao.NomeFuncao = "InicializarVariaveis"

                stbCorpoFunc.AppendLine("{")
                stbCorpoFunc.AppendLine("    CoordsTratadas = [];")
                stbCorpoFunc.AppendLine("    coordenadas = [];")
                stbCorpoFunc.AppendLine("    ConfigurarMarcadoresMapa(null);")
                stbCorpoFunc.AppendLine("    marcadores = [];")
                stbCorpoFunc.AppendLine("    if (!(polyline == undefined)) {polyline.setMap(null);}")
                stbCorpoFunc.AppendLine("}")
                cFuncao.ConteudoFuncao = stbCorpoFunc.ToString()
                Return cFuncao
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Geocodes the given address, or NomePais when called with no argument. If the status is
        ''' not OK or there is no first result, nothing changes. With no argument, it only centers
        ''' the map. With an address, it clears state, seeds coordenadas with the first result, and
        ''' rebuilds the map through Inicializar, which places one marker. It then writes the
        ''' formatted address back to the text box and zooms to 17.
        ''' </summary>
        Private Function RetornaFuncSetarLocalizacaoInicial() As FuncaoPagina
            Try
                Dim cFuncao As New FuncaoPagina
                Dim stbCorpoFunc As New StringBuilder
                Dim lstFuncPar As New List(Of ParametroFuncao)
                Dim cFuncParam As New ParametroFuncao()

                cFuncParam.NomeParametroFuncao = "endereco"
                lstFuncPar.Add(cFuncParam)

                cFuncao.SetaParametrosFuncao = lstFuncPar

                cFuncao.NomeFuncao = "SetarLocalizacaoInicial"

                stbCorpoFunc.AppendLine("{")
                stbCorpoFunc.AppendLine("var strEndereco = NomePais;")
                stbCorpoFunc.AppendLine("if (!(endereco == undefined)) {")
                stbCorpoFunc.AppendLine("    strEndereco = endereco")
                stbCorpoFunc.AppendLine("}")
                stbCorpoFunc.AppendLine("geocoder.geocode({ 'address': strEndereco }, function (results, status) {")
                stbCorpoFunc.AppendLine("    if (status == google.maps.GeocoderStatus.OK) {")
                stbCorpoFunc.AppendLine("        if (results[0]) {")
                stbCorpoFunc.AppendLine("            if (!(endereco == undefined)) {")
                stbCorpoFunc.AppendLine("                InicializarVariaveis();")
                stbCorpoFunc.AppendLine("                coordenadas.push(results[0].geometry.location);")
                stbCorpoFunc.AppendLine("                blnInicializarLocal = false;")
                ' blnInicializarLocal is set false first, so this Inicializar call neither
                ' re-parses gstrCoordenadas nor geocodes the country again.
                stbCorpoFunc.AppendLine("                Inicializar();")
                stbCorpoFunc.AppendLine("                $('#txtEndereco').val(results[0].formatted_address);")
                stbCorpoFunc.AppendLine("                mapa.setZoom(17);")
                stbCorpoFunc.AppendLine("            }")
                stbCorpoFunc.AppendLine("            mapa.setCenter(results[0].geometry.location);")
                stbCorpoFunc.AppendLine("        }")
                stbCorpoFunc.AppendLine("    }")
                stbCorpoFunc.AppendLine("});")
                stbCorpoFunc.AppendLine("}")
                cFuncao.ConteudoFuncao = stbCorpoFunc.ToString()
                Return cFuncao
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Creates a new map on every call and attaches two click handlers: one closes the shared
        ''' info window, the other adds a marker where the user clicked. It is called on window load
        ''' and again after each address search. When coordenadas already holds points, the markers
        ''' are placed through InicializarMarcadores.
        ''' </summary>
        Private Function RetornaFuncInicializar() As FuncaoPagina
            Try
                Dim cFuncao As New FuncaoPagina
                Dim stbCorpoFunc As New StringBuilder

                cFuncao.NomeFuncao = "Inicializar"

                stbCorpoFunc.AppendLine("{")
                ' Saved coordinates are parsed only on the first load, while blnInicializarLocal is
                ' still true, and they replace whatever coordenadas held before.
                stbCorpoFunc.AppendLine("    if (blnInicializarLocal && gstrCoordenadas != '')")
                stbCorpoFunc.AppendLine("       coordenadas = ConverterStringParaCoordenadas(gstrCoordenadas);")
                ' The geocoder is recreated here. It must exist before the autocomplete source or
                ' SetarLocalizacaoInicial calls geocode, which is why it is created before
                ' SetarLocalizacaoInicial is called below.
                stbCorpoFunc.AppendLine("    geocoder = new google.maps.Geocoder();")
                stbCorpoFunc.AppendLine("    var myOptions = {")
                stbCorpoFunc.AppendLine("        zoom: 4,")
                stbCorpoFunc.AppendLine("        mapTypeControl: true,")
                stbCorpoFunc.AppendLine("        mapTypeControlOptions: { style: google.maps.MapTypeControlStyle.DROPDOWN_MENU },")
                stbCorpoFunc.AppendLine("        navigationControl: true,")
                stbCorpoFunc.AppendLine("        mapTypeId: google.maps.MapTypeId.ROADMAP")
                stbCorpoFunc.AppendLine("    }")
                stbCorpoFunc.AppendLine("    mapa = new google.maps.Map(document.getElementById(""map_canvas""),")
                stbCorpoFunc.AppendLine("                                  myOptions);")
                stbCorpoFunc.AppendLine("    google.maps.event.addListener(mapa, 'click', function () {")
                stbCorpoFunc.AppendLine("        infowindow.close();")
                stbCorpoFunc.AppendLine("    });")
                ' On first load this call is asynchronous: the map is centered on the country only
                ' when the geocoder answers.
                stbCorpoFunc.AppendLine("    if (blnInicializarLocal) { SetarLocalizacaoInicial(); }")
                stbCorpoFunc.AppendLine("    if (coordenadas == undefined){")
                stbCorpoFunc.AppendLine("        coordenadas = [];}")
                stbCorpoFunc.AppendLine("    if (coordenadas.length > 0) {")
                stbCorpoFunc.AppendLine("        InicializarMarcadores();")
                stbCorpoFunc.AppendLine("    } ")
                stbCorpoFunc.AppendLine("    google.maps.event.addListener(mapa, ""click"", function (evt) {")
                stbCorpoFunc.AppendLine("        if (evt.latLng) {")
                stbCorpoFunc.AppendLine("            var latlng = evt.latLng;")
                ' The new marker is numbered with the current count; with two markers present, it
                ' is titled "Marcador 2". calcularVertices then redraws the polygon around all
                ' markers.
                stbCorpoFunc.AppendLine("            var marker = criarMarcador(latlng, marcadores.length);")
                stbCorpoFunc.AppendLine("            coordenadas.push(latlng);")
                stbCorpoFunc.AppendLine("            marcadores.push(marker);")
                stbCorpoFunc.AppendLine("            calcularVertices();")
                stbCorpoFunc.AppendLine("        }")
                stbCorpoFunc.AppendLine("    });")
                stbCorpoFunc.AppendLine("}")
                cFuncao.ConteudoFuncao = stbCorpoFunc.ToString()
                Return cFuncao
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Defers marker creation until the new map fires its first bounds_changed, which is when
        ''' it is ready. It then centers on the first point, zooms to 17, creates one numbered
        ''' marker per coordinate, and draws the polygon. It appends to marcadores without clearing
        ''' it, so callers start from an empty array.
        ''' </summary>
        Private Function RetornaFuncInicializarMarcadores() As FuncaoPagina
            Try
                Dim cFuncao As New FuncaoPagina
                Dim stbCorpoFunc As New StringBuilder

                cFuncao.NomeFuncao = "InicializarMarcadores"

                stbCorpoFunc.AppendLine("{")
                stbCorpoFunc.AppendLine("    google.maps.event.addListenerOnce(mapa, 'bounds_changed', function () {")
                stbCorpoFunc.AppendLine("        mapa.setCenter(coordenadas[0]);")
                stbCorpoFunc.AppendLine("        mapa.setZoom(17);")
                stbCorpoFunc.AppendLine("        for (var i = 0; i < coordenadas.length; i++) {")
                stbCorpoFunc.AppendLine("            var marker = criarMarcador(coordenadas[i], i);")
                stbCorpoFunc.AppendLine("            marcadores.push(marker);")
                stbCorpoFunc.AppendLine("        }")
                stbCorpoFunc.AppendLine("        calcularVertices();")
                stbCorpoFunc.AppendLine("    });")
                stbCorpoFunc.AppendLine("}")
                cFuncao.ConteudoFuncao = stbCorpoFunc.ToString()
                Return cFuncao
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Removes each marker whose position lies within 0.1 meters of latlng, as measured by the
        ''' Maps spherical geometry distance in meters. It then redraws the polygon from the
        ''' remaining markers. Its only call shown is the link in the marker's info window.
        ''' </summary>
        Private Function RetornaFuncRemoverMarcador() As FuncaoPagina
            Try
                Dim cFuncao As New FuncaoPagina
                Dim stbCorpoFunc As New StringBuilder
                Dim lstFuncPar As New List(Of ParametroFuncao)
                Dim cFuncParam As New ParametroFuncao

                cFuncParam.NomeParametroFuncao = "latlng"
                lstFuncPar.Add(cFuncParam)

                cFuncao.SetaParametrosFuncao = lstFuncPar

                cFuncao.NomeFuncao = "removerMarcador"

                stbCorpoFunc.AppendLine("{")
                stbCorpoFunc.AppendLine("	for (var i = 0; i < marcadores.length; i++) {")
                stbCorpoFunc.AppendLine("		if (google.maps.geometry.spherical.computeDistanceBetween(")
                stbCorpoFunc.AppendLine("			  latlng, marcadores[i].getPosition()) < 0.1) {")
                stbCorpoFunc.AppendLine("			marcadores[i].setMap(null);")
                stbCorpoFunc.AppendLine("			marcadores.splice(i, 1);")
                stbCorpoFunc.AppendLine("		}")
                stbCorpoFunc.AppendLine("	}")
                stbCorpoFunc.AppendLine("	calcularVertices();")
                stbCorpoFunc.AppendLine("}")
                cFuncao.ConteudoFuncao = stbCorpoFunc.ToString()
                Return cFuncao
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Creates a marker on the current map, titled "Marcador " plus its number, and returns it
        ''' for the caller to store in marcadores. Clicking the marker fills the single shared
        ''' infowindow with the title, the position, and a removal link, so only one window is open
        ''' at a time.
        ''' </summary>
        Private Function RetornaFuncCriarMarcador() As FuncaoPagina
            Try
                Dim cFuncao As New FuncaoPagina
                Dim stbCorpoFunc As New StringBuilder
                Dim lstFuncPar As New List(Of ParametroFuncao)
                Dim cFuncParam As New ParametroFuncao

                cFuncParam.NomeParametroFuncao = "latlng"
                lstFuncPar.Add(cFuncParam)
                cFuncParam = New ParametroFuncao
                cFuncParam.NomeParametroFuncao = "marker_number"
                lstFuncPar.Add(cFuncParam)

                cFuncao.SetaParametrosFuncao = lstFuncPar

                cFuncao.NomeFuncao = "criarMarcador"

                stbCorpoFunc.AppendLine("{")
                stbCorpoFunc.AppendLine("	var html = ""Marcador "" + marker_number;")
                stbCorpoFunc.AppendLine("	var marker = new google.maps.Marker({")
                stbCorpoFunc.AppendLine("		position: latlng,")
                stbCorpoFunc.AppendLine("		map: mapa,")
                stbCorpoFunc.AppendLine("		title: html,")
                ' Southern markers are drawn above northern ones. The z-index is the latitude
                ' times −100000, rounded, then shifted left 5 bits. For lat −23.5 that is 2350000
                ' << 5 = 75200000; lat −90 gives 288000000, which still fits the 32-bit shift.
                stbCorpoFunc.AppendLine("		zIndex: Math.round(latlng.lat() * -100000) << 5")
                stbCorpoFunc.AppendLine("	});")
                stbCorpoFunc.AppendLine("	google.maps.event.addListener(marker, 'click', function () {")
                ' The link rebuilds the position from toUrlValue text, so removerMarcador compares
                ' against a rounded copy of the position rather than the marker object itself.
                stbCorpoFunc.AppendLine("		var contentString = html + ""<br>"" + marker.getPosition().toUrlValue() + ""<br><a href='javascript:removerMarcador(new google.maps.LatLng("" + marker.getPosition().toUrlValue() + ""));' style='text-decoration:underline'>Excluir marcador</a>"";")
                stbCorpoFunc.AppendLine("		infowindow.setContent(contentString);")
                stbCorpoFunc.AppendLine("		infowindow.open(mapa, marker);")
                stbCorpoFunc.AppendLine("	});")
                stbCorpoFunc.AppendLine("	return marker;")
                stbCorpoFunc.AppendLine("}")
                cFuncao.ConteudoFuncao = stbCorpoFunc.ToString()
                Return cFuncao
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Rebuilds the polygon from scratch: removes the old one, copies the current marker
        ''' positions into coordenadas, sorts them, and hands them to MontarPolygonConvexo. Sorting
        ''' by lat first and then by lng leaves ties in lng ordered by lat, which is the ordering
        ''' OrdenarPoligonoConvexo requires, as long as the second sort keeps equal elements in
        ''' order.
        ''' </summary>
        Private Function RetornaFuncCalcularVertices() As FuncaoPagina
            Try
                Dim cFuncao As New FuncaoPagina
                Dim stbCorpoFunc As New StringBuilder

                cFuncao.NomeFuncao = "calcularVertices"

                stbCorpoFunc.AppendLine("{")
                stbCorpoFunc.AppendLine("	if (polyline) polyline.setMap(null);")
                stbCorpoFunc.AppendLine("	coordenadas = [];")
                stbCorpoFunc.AppendLine("	for (var i = 0; i < marcadores.length; i++) {")
                stbCorpoFunc.AppendLine("		coordenadas.push(marcadores[i].getPosition());")
                stbCorpoFunc.AppendLine("	}")
                stbCorpoFunc.AppendLine("	coordenadas.sort(OrdenarPontoY);")
                stbCorpoFunc.AppendLine("	coordenadas.sort(OrdenarPontoX);")
                stbCorpoFunc.AppendLine("	MontarPolygonConvexo();")
                stbCorpoFunc.AppendLine("}")
                cFuncao.ConteudoFuncao = stbCorpoFunc.ToString()
                Return cFuncao
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Array.sort comparator on longitude; a negative result puts a first. With a.lng() = 1 and
        ''' b.lng() = 3 it returns −2, so a sorts first.
        ''' </summary>
        Private Function RetornaFuncOrdenarPontoX() As FuncaoPagina
            Try
                Dim cFuncao As New FuncaoPagina
                Dim lstFuncPar As New List(Of ParametroFuncao)
                Dim cFuncParam As New ParametroFuncao

                cFuncParam.NomeParametroFuncao = "a"
                lstFuncPar.Add(cFuncParam)
                cFuncParam = New ParametroFuncao
                cFuncParam.NomeParametroFuncao = "b"
                lstFuncPar.Add(cFuncParam)

                cFuncao.SetaParametrosFuncao = lstFuncPar
                cFuncao.NomeFuncao = "OrdenarPontoX"

                cFuncao.ConteudoFuncao = "{ return a.lng() - b.lng(); }"

                Return cFuncao
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same comparator on latitude; used for the first sort pass, so it decides the order among
        ''' points that share a longitude.
        ''' </summary>
        Private Function RetornaFuncOrdenarPontoY() As FuncaoPagina
            Try
                Dim cFuncao As New FuncaoPagina
                Dim lstFuncPar As New List(Of ParametroFuncao)
                Dim cFuncParam As New ParametroFuncao

                cFuncParam.NomeParametroFuncao = "a"
                lstFuncPar.Add(cFuncParam)
                cFuncParam = New ParametroFuncao
                cFuncParam.NomeParametroFuncao = "b"
                lstFuncPar.Add(cFuncParam)

                cFuncao.SetaParametrosFuncao = lstFuncPar
                cFuncao.NomeFuncao = "OrdenarPontoY"

                cFuncao.ConteudoFuncao = "{ return a.lat() - b.lat(); }"

                Return cFuncao
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Fills CoordsTratadas and draws it as a semi-transparent red polygon with a blue outline,
        ''' storing it in polyline so the next recalculation can remove it. With no points it
        ''' returns before drawing. With one to three points, they are used as they are, since any
        ''' triangle is already convex. With four or more, the hull replaces them.
        ''' </summary>
        Private Function RetornaFuncMontarPolygonConvexo() As FuncaoPagina
            Try
                Dim cFuncao As New FuncaoPagina
                Dim stbCorpoFunc As New StringBuilder

                cFuncao.NomeFuncao = "MontarPolygonConvexo"

                stbCorpoFunc.AppendLine("{")
                stbCorpoFunc.AppendLine("	CoordsTratadas = [];")
                stbCorpoFunc.AppendLine("    if (coordenadas.length == 0) return;")
                stbCorpoFunc.AppendLine("    if (coordenadas.length < 4) ")
                stbCorpoFunc.AppendLine("    {")
                ' Here CoordsTratadas becomes the same array object as coordenadas, not a copy.
                stbCorpoFunc.AppendLine("        CoordsTratadas = coordenadas;")
                stbCorpoFunc.AppendLine("    }")
                stbCorpoFunc.AppendLine("    else")
                stbCorpoFunc.AppendLine("    {")
                ' The returned count is not needed, because the hull function writes its vertices
                ' by index straight into the CoordsTratadas array passed in.
                stbCorpoFunc.AppendLine("	    OrdenarPoligonoConvexo(coordenadas, coordenadas.length, CoordsTratadas);")
                stbCorpoFunc.AppendLine("    }")
                stbCorpoFunc.AppendLine("	polyline = new google.maps.Polygon({")
                stbCorpoFunc.AppendLine("		map: mapa,")
                stbCorpoFunc.AppendLine("		paths: CoordsTratadas,")
                stbCorpoFunc.AppendLine("		fillColor: ""#FF0000"",")
                stbCorpoFunc.AppendLine("		fillOpacity: 0.5,")
                stbCorpoFunc.AppendLine("		strokeWidth: 2,")
                stbCorpoFunc.AppendLine("		strokeColor: ""#0000FF"",")
                stbCorpoFunc.AppendLine("		strokeOpacity: 0.5,")
                stbCorpoFunc.AppendLine("		editable: false")
                stbCorpoFunc.AppendLine("	});")
                stbCorpoFunc.AppendLine("}")
                cFuncao.ConteudoFuncao = stbCorpoFunc.ToString()
                Return cFuncao
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Serializes the polygon vertices in CoordsTratadas, not every marker, as "lat, lng;"
        ''' entries. Each LatLng prints as "(lat, lng)", and the two replace calls strip the one
        ''' pair of parentheses just appended. For points (1, 2) and (3, 4) the result is "1, 2;3,
        ''' 4;". With four or more markers, the repeated closing vertex of the hull is included.
        ''' </summary>
        Private Function RetornaFuncGetCoordenadas() As FuncaoPagina
            Try
                Dim cFuncao As New FuncaoPagina
                Dim stbCorpoFunc As New StringBuilder

                cFuncao.NomeFuncao = "GetCoordenadas"

                stbCorpoFunc.AppendLine("{")
                stbCorpoFunc.AppendLine("    var strCoord = '';")
                stbCorpoFunc.AppendLine("    for (var i = 0; i < CoordsTratadas.length; i++)")
                stbCorpoFunc.AppendLine("    {")
                stbCorpoFunc.AppendLine("        strCoord += CoordsTratadas[i] + ';';")
                stbCorpoFunc.AppendLine("        strCoord = strCoord.replace("")"", """");")
                stbCorpoFunc.AppendLine("        strCoord = strCoord.replace(""("", """");")
                stbCorpoFunc.AppendLine("    }")
                stbCorpoFunc.AppendLine("    return strCoord;")
                stbCorpoFunc.AppendLine("}")
                cFuncao.ConteudoFuncao = stbCorpoFunc.ToString()
                Return cFuncao
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Splits on ';' into entries and each entry on ',' into latitude and longitude strings,
        ''' which are passed to LatLng. For example, "-23.5,-46.6" becomes LatLng(-23.5, -46.6).
        ''' Entries are not validated or trimmed.
        ''' </summary>
        Private Function RetornaFuncConverterStringParaCoordenadas() As FuncaoPagina
            Try
                Dim cFuncao As New FuncaoPagina
                Dim stbCorpoFunc As New StringBuilder
                Dim lstFuncPar As New List(Of ParametroFuncao)
                Dim cFuncParam As New ParametroFuncao

                cFuncParam.NomeParametroFuncao = "strMarcadores"
                lstFuncPar.Add(cFuncParam)

                cFuncao.SetaParametrosFuncao = lstFuncPar

                cFuncao.NomeFuncao = "ConverterStringParaCoordenadas"

                stbCorpoFunc.AppendLine("{")
                stbCorpoFunc.AppendLine("    var vCoord = strMarcadores.split("";"");")
                stbCorpoFunc.AppendLine("    var vCoordAux = [];")
                stbCorpoFunc.AppendLine("    var coordAux=[];")
                stbCorpoFunc.AppendLine("    var vLatLng=null;")
                stbCorpoFunc.AppendLine("    for (var i = 0; i < vCoord.length; ++i) {")
                stbCorpoFunc.AppendLine("        vLatLng = vCoord[i].split("","");")
                stbCorpoFunc.AppendLine("        coordAux = new google.maps.LatLng(vLatLng[0], vLatLng[1]);")
                stbCorpoFunc.AppendLine("        vCoordAux.push(coordAux);")
                stbCorpoFunc.AppendLine("    }")
                stbCorpoFunc.AppendLine("    return vCoordAux;")
                stbCorpoFunc.AppendLine("}")
                cFuncao.ConteudoFuncao = stbCorpoFunc.ToString()
                Return cFuncao
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds the $(document).ready call as a FuncaoPagina: the name is the ready call itself,
        ''' and the whole anonymous handler text is stored as its only parameter name. Marking it as
        ''' jQuery makes CriarElementosHead emit it without the function keyword.
        ''' </summary>
        Private Function CriarReadyJQuery() As FuncaoPagina
            Try
                Dim cFuncao As New FuncaoPagina
                Dim lstFuncParam As New List(Of ParametroFuncao)
                Dim cFuncParam As New ParametroFuncao
                Dim stbAux As New StringBuilder

                stbAux.Append("function () {")
                stbAux.AppendLine(retornarCorpoAutoCompleteSeletorTxtEndereco)
                stbAux.AppendLine("}")

                cFuncParam.NomeParametroFuncao = stbAux.ToString()
                lstFuncParam.Add(cFuncParam)
                cFuncao.SetaParametrosFuncao = lstFuncParam
                cFuncao.NomeFuncao = "$(document).ready"
                cFuncao.TipoFuncao = FuncaoPagina.EnumTipoFuncao.jQuery
                Return cFuncao
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Wires jQuery UI autocomplete to the address box. As the user types, the text is geocoded
        ''' with a Brazil region bias, and each result becomes a suggestion labeled with its
        ''' formatted address, with its coordinates attached. Choosing a suggestion follows the same
        ''' reset-and-rebuild path as the search button, but uses the stored coordinates directly
        ''' instead of geocoding again.
        ''' </summary>
        Private Function retornarCorpoAutoCompleteSeletorTxtEndereco() As String
            Try
                Dim objStb As New StringBuilder

                objStb.AppendLine("$(""#txtEndereco"").autocomplete({")
                objStb.AppendLine("        source: function (request, response) {")
                objStb.AppendLine("            geocoder.geocode({ 'address': request.term, 'region': 'BR' }, function (results, status) {")
                objStb.AppendLine("                response($.map(results, function (item) {")
                objStb.AppendLine("                    return {")
                objStb.AppendLine("                        label: item.formatted_address,")
                objStb.AppendLine("                        value: item.formatted_address,")
                objStb.AppendLine("                        latitude: item.geometry.location.lat(),")
                objStb.AppendLine("                        longitude: item.geometry.location.lng()")
                objStb.AppendLine("                    }")
                objStb.AppendLine("                }));")
                objStb.AppendLine("            })")
                objStb.AppendLine("        },")
                objStb.AppendLine("        select: function (event, ui) {")
                objStb.AppendLine("            var location = new google.maps.LatLng(ui.item.latitude, ui.item.longitude);")
                objStb.AppendLine("            $(""#txtEndereco"").val(ui.item.value);")
                ' State is cleared before the chosen point is pushed, so the rebuilt map shows
                ' exactly one marker at the selection; blnInicializarLocal is set false so
                ' Inicializar skips the saved points and the country lookup.
                objStb.AppendLine("            InicializarVariaveis();")
                objStb.AppendLine("            coordenadas.push(location);")
                objStb.AppendLine("            blnInicializarLocal = false;")
                objStb.AppendLine("            Inicializar();")
                objStb.AppendLine("            mapa.setCenter(location);")
                objStb.AppendLine("            mapa.setZoom(17);")
                objStb.AppendLine("        }")
                objStb.AppendLine("    });")
                Return objStb.ToString
            Catch ex As Exception
                Throw
            End Try
        End Function
#End Region
    End Class
End Namespace
