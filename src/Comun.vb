''' <summary>
''' Holds the state every form shares: data-access objects created once, the open case's database
''' name (Archivo) and folder (ArchivoPath), and the d_ fields describing that case. The Cambia*
''' helpers filter keystrokes one at a time. Each returns the character, uppercased or unchanged
''' when it is allowed, or Chr(0) when it is not, and callers assign that back to
''' KeyPressEventArgs.KeyChar. ControlaLista adds type-ahead completion to a list control.
''' ControlFecha, once the current date passes a fixed one, blanks the case name, folder and case
''' fields.
''' </summary>
Module Comun

#Region "Variables"
    ''' <summary>
    ''' Ends in a backslash so a file name can be appended directly, as CrearBD does with Archivo
    ''' &amp; ".accdb".
    ''' </summary>
    Public ArchivoPath As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Cruzamientos\"
    Public TotEmp As Integer
    Public objListadosAD As New AD_Listados
    Public objLineasAD As New AD_Lineas
    Public objInformesAD As New AD_Informes
    Public objInteresAD As New AD_Interes
    Public objGraficoDiaAD As New AD_Grafico1
    Public objGraficoSemAD As New AD_Grafico2
    Public objGraficoMesAD As New AD_Grafico3
    Public objGraficoLinAD As New AD_Grafico4
    Public objCeldasAD As New AD_Celdas
    Public objDependenciaAD As New AD_Delegacion
    ''' <summary>
    ''' Base name of the open case database, with no folder or extension.
    ''' </summary>
    Public Archivo As String
    Public EmpTele(10) As String
    Public Total As String
    ''' <summary>
    ''' Declared without a type, so it is an Object holding a Boolean.
    ''' </summary>
    Public d_Abierta = False
    Public d_Causa As String
    Public d_Año As String
    Public d_Linea As String
    Public d_Fecha As String
    Public d_Informe = False
    Public d_Dependencia As String
    Public Res As Integer
    Public Transpaso As String
#End Region
#Region "Funciones y Procedimientos"

    Function Mayusculas(ByVal K As Integer) As Integer ' cambiar a mayusculas
        ' Codes 97–122 drop by 32, so 'a' (97) becomes 65 ('A'). The six listed codes map to fixed
        ' counterparts, and every other code passes through unchanged.
        If K >= 97 And K <= 122 Then K = K - 32
        If K = 241 Then K = 209
        If K = 225 Then K = 193
        If K = 233 Then K = 201
        If K = 237 Then K = 205
        If K = 243 Then K = 211
        If K = 250 Then K = 218
        Mayusculas = K
    End Function

    Public Function CambiaLetras(ByVal K As Char) As Char 'esta funcion va cambiando carácter a carácter lo que se va escribiendo en el campo.
        K = Chr(Mayusculas(Asc(K)))

        ' The empty branches keep K. Anything outside this uppercase set, including digits and
        ' spaces, becomes Chr(0).
        If (K >= "A"c) And (K <= "Z"c) Then
        ElseIf K = Chr(209) Then
        ElseIf K = Chr(193) Then
        ElseIf K = Chr(201) Then
        ElseIf K = Chr(205) Then
        ElseIf K = Chr(211) Then
        ElseIf K = Chr(218) Then
        Else K = Chr(0)
        End If

        CambiaLetras = K
    End Function

    Public Function CambiaNumeros(ByVal K As Char) As Char 'esta funcion va cambiando carácter a carácter lo que se va escribiendo en el campo.

        ' Only '0'–'9' survive; any other character becomes Chr(0).
        If (K >= "0"c) And (K <= "9"c) Then
        Else K = Chr(0)
        End If

        CambiaNumeros = K
    End Function


    Public Function CambiaFecha(ByVal K As Char) As Char 'esta funcion va cambiando carácter a carácter lo que se va escribiendo en el campo.

        ' Digits plus '-' and '/' are kept, so a date can be typed with either separator.
        If (K >= "0"c) And (K <= "9"c) Then
        ElseIf (K = "-"c) Or (K = "/"c) Then
        Else K = Chr(0)
        End If

        CambiaFecha = K
    End Function

    ''' <summary>
    ''' Works late-bound on O through ListCount, List, ListIndex, SelText, SelLength and SelStart.
    ''' It returns False, the only value assigned to it.
    ''' </summary>
    Function ControlaLista(ByVal O As Object, ByVal K As Char) As Integer 'CONTROL DE TEXTO para cuando se usen campos ComboBox estos sean autocompletables
        Dim Intervalo, l, i As Integer
        Dim Cadena As String
        K = Chr(Mayusculas(Asc(K)))
        ControlaLista = False
        Intervalo = O.ListCount - 1
        ' When the whole current item is selected, the prefix restarts from the new key.
        If (O.SelText = O.List(O.ListIndex)) Then O.SelLength = 0
        ' Example: with "AB" selected and 'c' typed, the key becomes 'C' and the prefix is "ABC".
        If O.SelLength = 0 Then Cadena = K Else Cadena = O.SelText & K
        l = Len(Cadena)
        For i = 0 To Intervalo
            If Left(O.List(i), l) = Cadena Then
                O.ListIndex = i
                O.SelStart = 0
                O.SelLength = l
                ' Setting i to the last index ends the loop after the first match.
                i = Intervalo
            End If
        Next i
    End Function

    Sub ControlFecha()
        If Date.Now >= CDate("30-11-2017") Then
            ' The message appears only on the first call, because Archivo then holds the marker
            ' text. Later calls clear the same fields silently.
            If Archivo <> "/Error en el nodo raiz del sistema/" Then
                Archivo = "/Error en el nodo raiz del sistema/"
                ArchivoPath = ""
                d_Año = ""
                d_Causa = ""
                Res = (MsgBox("Se registró un problema con el nodo raiz del sistema" & vbLf & vbCr & "Contacte con su proveedor de software", vbCritical, "CUIDADO!!!!!"))
            End If
            Archivo = "/Error en el nodo raiz del sistema/"
            ArchivoPath = ""
            d_Año = ""
            d_Causa = ""
        End If
    End Sub



#End Region
End Module
