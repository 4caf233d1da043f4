Imports System.Globalization

Public Class RenvenixTextoNumeroTests
    ' Runs the form's message loop and, once the form is active and settled, sends the keys to its
    ' active control; returns the control that is active when the form closes a moment later.
    Private Shared Function Teclear(form As Form, teclas As String) As Control
        Dim activo As Control = Nothing
        Using reloj As New Timer With {.Interval = 300}
            AddHandler form.Activated, Sub() reloj.Start()
            AddHandler reloj.Tick, Sub()
                                       If teclas IsNot Nothing Then
                                           SendKeys.Send(teclas)
                                           teclas = Nothing
                                       Else
                                           activo = form.ActiveControl
                                           form.Close()
                                       End If
                                   End Sub
            Application.Run(form)
        End Using
        Return activo
    End Function

    ' Types the keys into the box on a form and returns its text.
    Private Shared Function Escribir(caja As RenvenixTextoNumero, teclas As String) As String
        Using form As New Form()
            form.Controls.Add(caja)
            Teclear(form, teclas)
            Return caja.Text
        End Using
    End Function

    ' The box starts as "-5", all selected on focus: the first minus is blocked by the one there.
    <Theory>
    <InlineData("en-US", True, "7134,5")>
    <InlineData("es-ES", True, "713.45")>
    <InlineData("en-US", False, "71345")>
    Public Sub EnteroDejaPasarSoloLasTeclasDeUnEntero(cultura As String, separadorMiles As Boolean, esperado As String)
        CultureInfo.CurrentCulture = New CultureInfo(cultura)
        Dim caja As New RenvenixTextoNumero With {.SeparadorMiles = separadorMiles, .Text = "-5"}
        Assert.Equal(esperado, Escribir(caja, "-7-1x2{BACKSPACE}3.4,5"))
    End Sub

    <Theory>
    <InlineData("en-US", "-12.5,6.7", "-12.5,67")>
    <InlineData("es-ES", "-12,5.6,7", "-12,5.67")>
    Public Sub DecimalDejaPasarElSeparadorDecimalUnaSolaVez(cultura As String, teclas As String, esperado As String)
        CultureInfo.CurrentCulture = New CultureInfo(cultura)
        Dim caja As New RenvenixTextoNumero With {.TipoNumero = RenvenixTextoNumero.eTipoNumero.tnDecimal}
        Assert.Equal(esperado, Escribir(caja, teclas))
    End Sub

    <Theory>
    <InlineData(True, 1)>
    <InlineData(False, 0)>
    Public Sub EnterConProximoControlPasaAlSiguienteControl(proximoControl As Boolean, indice As Integer)
        Dim cajas = {New RenvenixTextoNumero With {.ProximoControl = proximoControl}, New RenvenixTextoNumero()}
        Using form As New Form()
            form.Controls.AddRange(cajas)
            Assert.Same(cajas(indice), Teclear(form, "{ENTER}"))
        End Using
    End Sub
End Class
