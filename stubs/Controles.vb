' Stand-ins for the maker's PanelTactil, BotonAyuda, LocucionVoz, Avisos and ConfRegional
' libraries: plain controls and forms with the members that frm_Retiradas uses.
Namespace PanelTactil
    ''' <summary>One button of the touch panel; Valor carries the caller's object.</summary>
    Public Class ObjetoPanel
        Public ImagenPictureBox As Image
        Public ColorBoton As Color
        Public AlineacionTextoLabel As ContentAlignment
        Public ColorLetraLabel As Color
        Public ModoTamañoImagenPictureBox As PictureBoxSizeMode
        Public FuenteTextoBoton As Font
        Public TextoLabel As String
        Public Anchor As AnchorStyles
        Public Valor As Object
        Public Event ClickBoton(ByVal sender As Object, ByVal opcion As ObjetoPanel)

        Public Sub Pulsar()
            RaiseEvent ClickBoton(Me, Me)
        End Sub
    End Class

    ''' <summary>A panel that shows one button for each ObjetoPanel it is given.</summary>
    Public Class PanelTactil
        Inherits FlowLayoutPanel
        Public Property ColorActivado As Boolean
        Public Property ColorFondoPanel As Color
        Public Property ColorVisible As Boolean
        Public Property FlechaDerVisible As Boolean
        Public Property FlechaIzqVisible As Boolean
        Public Property MovimientoActivado As Boolean
        Public Property MovimientoVisible As Boolean
        Public Property NumColumnasPanelInterno As String
        Public Property NumFilasPanelInterno As String

        Public Sub MostrarLista(ByVal lista As List(Of Object))
            Controls.Clear()
            AutoScroll = True
            For Each objeto As ObjetoPanel In lista
                Dim boton As New Button With {.Text = objeto.TextoLabel, .BackColor = objeto.ColorBoton, .ForeColor = objeto.ColorLetraLabel,
                    .TextAlign = objeto.AlineacionTextoLabel, .Font = objeto.FuenteTextoBoton, .Image = objeto.ImagenPictureBox,
                    .Size = New Size(150, 60), .Tag = objeto}
                AddHandler boton.Click, Sub(s, e) objeto.Pulsar()
                Controls.Add(boton)
            Next
        End Sub
    End Class
End Namespace

Namespace BotonAyuda
    Public Class BotonAyuda
        Inherits Button
        Public Property WebAyuda As String
    End Class
End Namespace

Namespace LocucionVoz
    Public Class LocucionVoz
        Inherits Button
        Public Property AudiosBotonAyuda As String
        Public Property AudiosNomPrograma As String
        Public Property AudiosTipoProgramaAyuda As String
        Public Property CambiarTextoBoton As String
        Public Property IdAudio As String
    End Class

    Public Class Alertas
    End Class
End Namespace

Namespace Avisos
    Public Class Avisador
        ''' <summary>Clears the error value kept from a previous attempt.</summary>
        Public Shared Sub LimpiarError(ByRef valor As Decimal)
            valor = 0
        End Sub
    End Class

    ''' <summary>The notice shown when the licence has expired.</summary>
    Public Class frmModCaducado
        Inherits Form
        Public Sub New(ByVal conexion As OleDbConnection, ByVal usuario As String, ByVal nombreBD As String, ByVal redimensionar As Utilidades.Redimensionar, ByVal clave As String)
            Dim aceptar As New Button With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
            Controls.Add(New Label With {.Text = "Licencia caducada", .Dock = DockStyle.Fill})
            Controls.Add(aceptar)
            AcceptButton = aceptar
        End Sub
    End Class
End Namespace

Namespace ConfRegional
    ''' <summary>The regional settings screen opened from the flag.</summary>
    Public Class frm_Principal
        Inherits Form
        Public ReadOnly Conexion As OleDbConnection
        Public ReadOnly DatosCaja As String

        Public Sub New(ByVal conexion As OleDbConnection, ByVal nick As String, ByVal clave As String, ByVal redimensionar As Utilidades.Redimensionar, ByVal datosCaja As String)
            Me.Conexion = conexion
            Me.DatosCaja = datosCaja
            Text = "Configuración regional"
        End Sub
    End Class
End Namespace
