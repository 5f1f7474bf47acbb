' Handles the form's window behaviour: rescaling, hover hints, colour schemes and translation.
' ResizeBegin stores the size in principal_ancho and principal_alto. ResizeEnd, or maximising, hands
' the old and new sizes to dimensiones.CambiarTamaño and then stores the result as the next baseline, so each
' rescale starts from the size the previous one left. The zoom buttons and the flag show a hint
' label while the pointer is over them, and two of the buttons reduce resolution or cycle colours
' through Colorear when clicked. Translation runs only for languages other than "Castellano",
' and tmrIdiomas fits Frame4 above the language list on its first tick.
Imports Utilidades
Imports PanelTactil
Imports BotonAyuda
Imports LocucionVoz
Imports Avisos

Partial Public Class frm_Retiradas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Records the size that the next ResizeEnd scales from; the maximise path in Resize uses the
    ''' same principal_ancho and principal_alto baseline.
    ''' </summary>
    Private Sub frm_Retiradas_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        principal_ancho = Me.Width
        principal_alto = Me.Height

    End Sub
    Private Sub frm_Retiradas_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd

        ' Example: recorded at 800x600 and dragged to 1000x750, the form is set back to 800x600,
        ' then CambiarTamaño gets 800, 600, 1000, 750 and the touch flag.
        Dim anchoActual As Double = Me.Width
        Dim altoActual As Double = Me.Height

        ' The form returns to the recorded size before the call, so CambiarTamaño starts from the
        ' dimensions it is passed as the old ones.
        Me.Width = principal_ancho
        Me.Height = principal_alto

        dimensiones.CambiarTamaño(Me, principal_ancho, principal_alto, anchoActual, altoActual, EjecutarBoolean(0))

        ' Re-reads whatever size CambiarTamaño left, so the next drag scales from it rather than
        ' from the earlier baseline.
        principal_ancho = Me.Width
        principal_alto = Me.Height


    End Sub
    ''' <summary>
    ''' Maximising does not raise ResizeBegin or ResizeEnd, so the ResizeEnd steps are repeated
    ''' here, but only in the Maximized state.
    ''' </summary>
    Private Sub frm_Retiradas_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Me.WindowState = FormWindowState.Maximized Then

            Dim anchoActual As Double = Me.Width
            Dim altoActual As Double = Me.Height

            Me.Width = principal_ancho
            Me.Height = principal_alto

            dimensiones.CambiarTamaño(Me, principal_ancho, principal_alto, anchoActual, altoActual, EjecutarBoolean(0))

            principal_ancho = Me.Width
            principal_alto = Me.Height

        End If
    End Sub
    Private Sub fr_Zoom1_Click(sender As Object, e As EventArgs) Handles fr_Zoom1.Click
        dimensiones.ReducirResolucion(Me)

    End Sub


    ''' <summary>
    ''' MouseMove fires on every pointer movement, so the hint is set visible repeatedly while
    ''' hovering, and MouseLeave hides it; each zoom button and the flag use the same pair.
    ''' </summary>
    Private Sub fr_Zoom1_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom1.MouseMove
        LblInfo_Zoom1.Visible = True
    End Sub
    Private Sub fr_Zoom1_MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom1.MouseLeave
        LblInfo_Zoom1.Visible = False
    End Sub
    Private Sub fr_Zoom2_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom2.MouseMove
        LblInfo_Zoom2.Visible = True
    End Sub
    Private Sub fr_Zoom2_MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom2.MouseLeave
        LblInfo_Zoom2.Visible = False
    End Sub
    Private Sub fr_Zoom3_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom3.MouseMove
        LblInfo_Zoom3.Visible = True
    End Sub
    Private Sub fr_Zoom3_MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom3.MouseLeave
        LblInfo_Zoom3.Visible = False
    End Sub
    Private Sub fr_Zoom4_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom4.MouseMove
        LblInfo_Zoom4.Visible = True
    End Sub
    Private Sub fr_Zoom4_MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom4.MouseLeave
        LblInfo_Zoom4.Visible = False
    End Sub
    Private Sub fr_Zoom4_Click(sender As Object, e As EventArgs) Handles fr_Zoom4.Click

    End Sub
    Private Sub Bandera_MouseMove(sender As Object, e As MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = True
    End Sub
    Private Sub Bandera_MouseLeave(sender As Object, e As EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = False
    End Sub


    Private Sub fr_Zoom2_Click(sender As Object, e As EventArgs) Handles fr_Zoom2.Click
        ' The index is advanced first so ColorearFormulario repaints with the next scheme, not the
        ' current one.
        Colorear.AumentarIndicecol()
        Colorear.ColorearFormulario(Me)
    End Sub
    Private Sub fr_Zoom3_Click(sender As Object, e As EventArgs) Handles fr_Zoom3.Click

    End Sub




    Private Sub TraducirFormulario()
        ' Only a language other than "Castellano" triggers translation; each call builds a new
        ' Idiomas and passes it conn and this form.
        If Traducir <> "Castellano" Then
            Idiomas = New Utilidades.Idiomas
            Idiomas.TraducirFormulario(conn, Me)
        End If
    End Sub


    Private Sub tmrIdiomas_Tick(sender As Object, e As EventArgs) Handles tmrIdiomas.Tick
        ' Disabled first so each enabling of the timer resizes the frame once.
        tmrIdiomas.Enabled = False

        ' Frame4's height follows the list's Top minus a 5-pixel margin; for example, a Top of 200
        ' gives a height of 195.
        Frame4.Height = lbIdiomas.Top - 5
    End Sub
End Class
