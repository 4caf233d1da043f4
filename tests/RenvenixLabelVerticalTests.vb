<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test paints a fresh label through Caja, which overwrites its size, text, font and colour,
''' so only PosVertical and AnchoSombra vary between cases.
''' </summary>
Public Class RenvenixLabelVerticalTests
    ' Paints a tall narrow label on a form and returns the box of its pixels in the given colour.
    Private Shared Function Caja(etiqueta As RenvenixLabelVertical, color As Color) As Rectangle
        etiqueta.Size = New Size(40, 200)
        etiqueta.Text = "VellaNor"
        etiqueta.Font = New Font("Arial", 20, FontStyle.Bold)
        etiqueta.ColorLetra = New SolidBrush(Color.Blue)
        Using form As New Form(), imagen As New Bitmap(40, 200)
            form.Controls.Add(etiqueta)
            etiqueta.DrawToBitmap(imagen, New Rectangle(0, 0, 40, 200))
            ' Stays Empty when no pixel has exactly this ARGB colour, so a colour that was not
            ' drawn gives an empty box.
            Dim caja_ As Rectangle = Rectangle.Empty
            For x = 0 To 39
                For y = 0 To 199
                    If imagen.GetPixel(x, y).ToArgb() = color.ToArgb() Then
                        ' The first match seeds a 1×1 box, and each later match widens it by
                        ' union.
                        caja_ = If(caja_.IsEmpty, New Rectangle(x, y, 1, 1), Rectangle.Union(caja_, New Rectangle(x, y, 1, 1)))
                    End If
                Next
            Next
            Return caja_
        End Using
    End Function

    <Fact>
    Public Sub PintaElTextoDeAbajoArribaYPosVerticalLoSube()
        Dim texto = Caja(New RenvenixLabelVertical(), Color.Blue)
        ' Text drawn bottom to top is taller than it is wide, and its bottom lands in the last ten
        ' rows of the 200-pixel control.
        Assert.True(texto.Height > 2 * texto.Width, texto.ToString())
        Assert.InRange(texto.Bottom, 190, 200)
        Dim subido = Caja(New RenvenixLabelVertical With {.PosVertical = 50}, Color.Blue)
        ' PosVertical 50 lifts the text by 50 pixels, with one pixel of slack either way.
        Assert.InRange(subido.Bottom, texto.Bottom - 51, texto.Bottom - 49)
    End Sub

    <Fact>
    Public Sub AnchoSombraPintaSombraNegraAbajoYALaDerecha()
        Assert.True(Caja(New RenvenixLabelVertical(), Color.Black).IsEmpty)
        Dim sombra = Caja(New RenvenixLabelVertical With {.AnchoSombra = 3, .PosVertical = 20}, Color.Black)
        Dim texto = Caja(New RenvenixLabelVertical With {.AnchoSombra = 3, .PosVertical = 20}, Color.Blue)
        ' With AnchoSombra 3, a text bottom of 180 puts the shadow bottom at 183, and the right
        ' edges differ by the same 3 pixels.
        Assert.Equal(texto.Bottom + 3, sombra.Bottom)
        Assert.Equal(texto.Right + 3, sombra.Right)
    End Sub

    <Fact>
    Public Sub ElIconoDeLaCajaDeHerramientasEstaEnLaBiblioteca()
        Dim atributo As New ToolboxBitmapAttribute(GetType(RenvenixLabelVertical), "LabelVertical.ico")
        Assert.NotNull(atributo.GetImage(GetType(RenvenixLabelVertical)))
    End Sub
End Class
