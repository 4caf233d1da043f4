<Global.System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1726")> _
Partial Class RenvenixLabelVertical
    Inherits System.Windows.Forms.Control

    'Control overrides dispose to clean up component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the component designer
    'It can be modified using the component designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Name = "LabelVertical"
        Me.Size = New System.Drawing.Size(24, 100)
        mvarPosHorizontal = 0
        mvarPosVertical = 0
        mvarFuente = New Font("Arial", 12, FontStyle.Regular)
        mvarColorLetra = New SolidBrush(MyBase.ForeColor)
        mvarAnchoSombra = 0
    End Sub

End Class
