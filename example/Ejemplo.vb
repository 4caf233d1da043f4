' The library's example: a form with a vertical label and two number boxes in tab order.
Module Ejemplo
    Sub Main()
        Dim etiqueta As New RenvenixLabelVertical With {.Location = New Point(10, 10), .Size = New Size(40, 200),
            .Text = "VellaNor", .Font = New Font("Arial", 20, FontStyle.Bold), .ColorLetra = New SolidBrush(Color.Blue), .AnchoSombra = 2}
        Dim entero As New RenvenixTextoNumero With {.Location = New Point(70, 10), .ProximoControl = True}
        Dim decimales As New RenvenixTextoNumero With {.Location = New Point(70, 50), .TipoNumero = RenvenixTextoNumero.eTipoNumero.tnDecimal}
        Dim form As New Form With {.Text = "VellaNor", .ClientSize = New Size(220, 220)}
        form.Controls.AddRange(New Control() {etiqueta, entero, decimales})
        Application.Run(form)
    End Sub
End Module
