' Paints its text rotated to read from bottom to top, with an optional black shadow built from
' offset copies. Each property setter stores its value and invalidates, so OnPaint redraws from
' the stored fields. Resizing also invalidates, because the rotation origin depends on the
' control's height.
Option Strict On
Option Explicit On

<System.Drawing.ToolboxBitmapAttribute(GetType(RenvenixLabelVertical), "LabelVertical.ico")> _
Public Class RenvenixLabelVertical
    Inherits System.Windows.Forms.Control

#Region "Declaraciones"
    'Local variable to hold property value
    Private mvarLabelText As String
    Private mvarFuente As Font
    Private mvarPosHorizontal As Long
    Private mvarPosVertical As Long
    Private mvarColorLetra As SolidBrush
    Private mvarAnchoSombra As Integer

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Funciones control"
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        Dim i_aux As Integer
        Dim sb As SolidBrush

        ' With the origin moved to the bottom-left corner and rotated 270 degrees, x runs upward
        ' and y runs rightward. PosVertical is therefore the distance up from the bottom, and
        ' PosHorizontal is the distance in from the left edge.
        e.Graphics.TranslateTransform(0, Size.Height)
        e.Graphics.RotateTransform(270)

        ' ver si tiene sombra
        If mvarAnchoSombra > 0 Then
            sb = New SolidBrush(Color.Black)
            ' A lower x moves down on screen and a higher y moves right, so the shadow spreads
            ' down-right. For example, AnchoSombra 2 draws three black copies at offsets 2, 1 and
            ' 0.
            For i_aux = mvarAnchoSombra To 0 Step -1
                e.Graphics.DrawString(mvarLabelText, mvarFuente, sb, mvarPosVertical - i_aux, mvarPosHorizontal + i_aux)
            Next
            sb.Dispose()
        End If

        ' Drawn last so the coloured text covers the offset-zero shadow copy.
        e.Graphics.DrawString(mvarLabelText, mvarFuente, mvarColorLetra, mvarPosVertical, mvarPosHorizontal)

    End Sub

    Private Sub RenvenixLabelVertical_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The text is anchored at Size.Height, so a height change moves it and needs a repaint.
        MyBase.Invalidate()
    End Sub

#End Region

#Region "Propiedades"
    ''' <summary>
    ''' The text is kept in this control's own field, which is what OnPaint draws.
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return (mvarLabelText)
        End Get
        Set(ByVal value As String)
            mvarLabelText = value
            MyBase.Invalidate()
        End Set
    End Property


    Public Overrides Property Font() As System.Drawing.Font
        Get
            Return (mvarFuente)
        End Get
        Set(ByVal value As System.Drawing.Font)
            mvarFuente = value
            MyBase.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' This control stores the caller's brush and never disposes it.
    ''' </summary>
    Public Property ColorLetra() As System.Drawing.SolidBrush
        Get
            Return (mvarColorLetra)
        End Get
        Set(ByVal value As System.Drawing.SolidBrush)
            mvarColorLetra = value
            MyBase.Invalidate()
        End Set
    End Property

    Public Property AnchoSombra() As Integer
        Get
            Return (mvarAnchoSombra)
        End Get
        Set(ByVal value As Integer)
            mvarAnchoSombra = value
            MyBase.Invalidate()
        End Set
    End Property

    Public Property PosHorizontal() As Long
        Get
            Return (mvarPosHorizontal)
        End Get
        Set(ByVal value As Long)
            mvarPosHorizontal = value
            MyBase.Invalidate()
        End Set
    End Property


    Public Property PosVertical() As Long
        Get
            Return (mvarPosVertical)
        End Get
        Set(ByVal value As Long)
            mvarPosVertical = value
            MyBase.Invalidate()
        End Set
    End Property


#End Region
End Class
