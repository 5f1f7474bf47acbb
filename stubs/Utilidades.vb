' Stand-ins for the maker's Utilidades library: only the members that frm_Retiradas calls.
' Mensajes, EjecutarBoolean and partirVariableLicencia stand for the maker's hidden strings and
' decode nothing; Utilidades1 stands for the licence check and always refuses.
Namespace Utilidades
    Public Enum eTipoServidor
        AccessMenu = 1
        AccessNT = 2
    End Enum

    Public Enum Enum_TipoLicencia
        Demo = 1
        ModuloTPV = 2
    End Enum

    Public Class DataGridViewDB
    End Class

    Public Class LC
    End Class

    Public Class Mensajes
        ''' <summary>Hidden text number n: the stand-in decodes nothing and gives an empty text.</summary>
        Public Shared Function getString(ByVal n As Integer) As String
            Return ""
        End Function
    End Class

    Public Module Cadenas
        ''' <summary>Hidden flag number n: the stand-in decodes nothing and gives False.</summary>
        Public Function EjecutarBoolean(ByVal n As Integer) As Boolean
            Return False
        End Function

        ''' <summary>Hidden licence value number n: the stand-in decodes nothing and gives 0.</summary>
        Public Function partirVariableLicencia(ByVal n As Integer) As Long
            Return 0
        End Function
    End Module

    Public Class VariablesIniciales
        Public nombreBD_Tpv As String
        Public nombrebd_albaran As String
    End Class

    Public Class VariablesGlobales
        Public Shared ReadOnly Instance As New VariablesGlobales
        Public ReadOnly Idioma As New Idiomas
    End Class

    Public Class Idiomas
        ''' <summary>Text number n in the current language; the stand-in has no texts and gives the default.</summary>
        Public Function DevuelveTexto(ByVal n As Integer, ByVal porDefecto As String) As String
            Return porDefecto
        End Function

        ''' <summary>Replaces each control's text with its translation from the TRADUCCIONES table.</summary>
        Public Sub TraducirFormulario(ByVal conexion As OleDbConnection, ByVal formulario As Control)
            Dim textos As New Dictionary(Of String, String)
            Dim dtr = New ConexionBD(conexion).ConsultaBD_DataTableReader("SELECT ORIGINAL, TRADUCIDO FROM TRADUCCIONES")
            While dtr.Read
                textos(CStr(dtr(0))) = CStr(dtr(1))
            End While
            Traducir(formulario, textos)
        End Sub

        Private Sub Traducir(ByVal control As Control, ByVal textos As Dictionary(Of String, String))
            If textos.ContainsKey(control.Text) Then control.Text = textos(control.Text)
            For Each hijo As Control In control.Controls
                Traducir(hijo, textos)
            Next
        End Sub
    End Class

    Public Class Comprobaciones
        ''' <summary>
        ''' Lets through control keys, digits and one decimal separator, and no more digits after it
        ''' than decimales; any other key comes back as Chr(0).
        ''' </summary>
        Public Function textoNumerico(ByVal tecla As Char, ByVal caja As Object, ByVal decimales As Integer) As Char
            If Char.IsControl(tecla) Then Return tecla
            Dim texto As String = caja.Text
            Dim separador = texto.IndexOfAny({"."c, ","c})
            If tecla = "."c OrElse tecla = ","c Then
                Return If(separador < 0 AndAlso decimales > 0, tecla, ChrW(0))
            End If
            If Not Char.IsDigit(tecla) Then Return ChrW(0)
            If separador >= 0 AndAlso caja.SelectionStart > separador AndAlso texto.Length - separador - 1 >= decimales Then Return ChrW(0)
            Return tecla
        End Function
    End Class

    ''' <summary>Licence stand-in: it always refuses.</summary>
    Public Class Utilidades1
        Public Sub New(ByVal conexion As ConexionBD, ByVal usuario As String, ByVal nombreBD As String, ByVal rutaImagenes As String, ByVal ruta As String)
        End Sub

        Public Function ObtenerTipoLic() As Integer
            Return Enum_TipoLicencia.ModuloTPV
        End Function

        Public Function ComprobarFechas(ByVal tipo As Integer) As Boolean
            Return False
        End Function
    End Class

    ''' <summary>Scales a form and every control in it from one size to another.</summary>
    Public Class Redimensionar
        Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal procesador As String)
        End Sub

        ''' <summary>The stored main size: here the screen's working area.</summary>
        Public Sub ObtenerDimensiones(ByRef ancho As Double, ByRef alto As Double)
            ancho = Screen.PrimaryScreen.WorkingArea.Width
            alto = Screen.PrimaryScreen.WorkingArea.Height
        End Sub

        Public Sub CambiarTamaño(ByVal formulario As Form, ByVal anchoAnterior As Double, ByVal altoAnterior As Double, ByVal anchoNuevo As Double, ByVal altoNuevo As Double, ByVal tactil As Boolean)
            If anchoAnterior <= 0 OrElse altoAnterior <= 0 Then Return
            Dim fx = anchoNuevo / anchoAnterior, fy = altoNuevo / altoAnterior
            For Each hijo As Control In formulario.Controls
                Escalar(hijo, fx, fy)
            Next
            formulario.Size = New Size(CInt(anchoNuevo), CInt(altoNuevo))
        End Sub

        Private Sub Escalar(ByVal control As Control, ByVal fx As Double, ByVal fy As Double)
            control.SetBounds(CInt(control.Left * fx), CInt(control.Top * fy), CInt(control.Width * fx), CInt(control.Height * fy))
            For Each hijo As Control In control.Controls
                Escalar(hijo, fx, fy)
            Next
        End Sub

        ''' <summary>Shrinks the form and its controls to four fifths of their size.</summary>
        Public Sub ReducirResolucion(ByVal formulario As Form)
            CambiarTamaño(formulario, formulario.Width, formulario.Height, formulario.Width * 0.8, formulario.Height * 0.8, False)
        End Sub
    End Class

    ''' <summary>Paints a form with one of several colour schemes (back, text, focus, box) and moves to the next on request.</summary>
    Public Class Colorear
        Private Shared ReadOnly Esquemas As Color()() = {
            New Color() {Color.FromArgb(24, 28, 32), Color.White, Color.LightYellow, Color.White},
            New Color() {Color.Navy, Color.LightSteelBlue, Color.LightCyan, Color.AliceBlue},
            New Color() {Color.DarkGreen, Color.Honeydew, Color.PaleGreen, Color.MintCream}}
        Private indice As Integer

        Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal procesador As String, ByVal clave As String)
        End Sub

        Public Sub AumentarIndicecol()
            indice = (indice + 1) Mod Esquemas.Length
        End Sub

        Public Sub ColorearFormulario(ByVal formulario As Control)
            formulario.BackColor = Esquemas(indice)(0)
            For Each hijo As Control In formulario.Controls
                If TypeOf hijo Is Panel OrElse TypeOf hijo Is GroupBox Then ColorearFormulario(hijo)
                If TypeOf hijo Is TextBox Then hijo.BackColor = ObtenercolorTextBox()
                ' Buttons and boxes keep the text colour they have; labels and captions take the scheme's.
                If TypeOf hijo Is ButtonBase OrElse TypeOf hijo Is TextBox Then hijo.ForeColor = hijo.ForeColor
                If TypeOf hijo Is Label OrElse TypeOf hijo Is GroupBox Then hijo.ForeColor = Esquemas(indice)(1)
            Next
        End Sub

        Public Function ObtenerColor_Foco() As Color
            Return Esquemas(indice)(2)
        End Function

        Public Function ObtenercolorTextBox() As Color
            Return Esquemas(indice)(3)
        End Function
    End Class
End Namespace
