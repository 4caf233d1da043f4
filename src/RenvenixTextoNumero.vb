Option Strict On
Option Explicit On 

Imports System.Windows.Forms

Public Class RenvenixTextoNumero
    Inherits System.Windows.Forms.TextBox

    Public Enum eTipoNumero
        tnEntero = 1
        tnDecimal
    End Enum

    Private bProximoControl As Boolean  ' Determina si el focus pasa al próximo control al salir de este text
    Private bSepMiles As Boolean = True    ' Determina si la coma actúa como separador de miles y no como separador decimal
    Private sSepMiles As String     ' Simbolo para el separador de miles
    Private sSepDecimal As String   ' Simbolo para el separador decimal
    Private nTipoNumero As eTipoNumero = eTipoNumero.tnEntero

    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()

        sSepDecimal = System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)

    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows.Forms Form Designer.
        InitializeComponent()

        ' The decimal separator is read from the current culture once, here, so later culture
        ' changes are not picked up.
        sSepDecimal = System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator

    End Sub

    Public Property ProximoControl() As Boolean
        Get
            Return (bProximoControl)
        End Get
        Set(Value As Boolean)
            bProximoControl = Value
        End Set
    End Property

    Public Property TipoNumero() As eTipoNumero
        Get
            Return nTipoNumero
        End Get
        Set(Value As eTipoNumero)
            nTipoNumero = Value
        End Set
    End Property

    Public Property SeparadorMiles() As Boolean
        Get
            Return bSepMiles
        End Get
        Set(Value As Boolean)
            bSepMiles = Value
        End Set
    End Property

    Private Sub RenvenixTextoNumero_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Keys are filtered by character code. Anything not listed below is blocked, so only
        ' digits, Enter, Backspace, minus, period and comma get through.
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        Select Case KeyAscii

            Case 48 To 57   ' Del 0 al 9
                ' OK dejar pasar

            Case 13
                ' Retorno de Carro
                If bProximoControl Then
                    ' Swallowing Enter and sending Tab moves focus to the next control in tab
                    ' order. Without ProximoControl, Enter passes through unchanged.
                    KeyAscii = 0
                    System.Windows.Forms.SendKeys.Send("{TAB}")
                End If

            Case 8
                ' OK dejar pasar Backspace

            Case 45 ' signo -
                ' A minus is accepted only once and only with the caret at position 0. Both checks
                ' look at the whole text, not the selection.
                If InStr(Me.Text, "-") <> 0 Then
                    ' Si ya está el signo menos en el texto, no dejo que se teclee
                    KeyAscii = 0
                End If
                If Me.SelectionStart <> 0 Then
                    ' Si no hay texto seleccionado y el cursor no está al principio del texto no se puede teclear
                    KeyAscii = 0
                End If

            Case 46 ' punto
                ' In decimal mode SeparadorMiles is not consulted. The culture's decimal separator
                ' may appear once, and the other symbol passes any number of times.
                If nTipoNumero = eTipoNumero.tnDecimal Then
                    If sSepDecimal = "." Then
                        ' si está seleccionado el punto como separador decimal
                        If InStr(Me.Text, ".") <> 0 Then
                            ' Si ya está el punto en el texto, no dejo que se teclee
                            KeyAscii = 0
                        End If
                    End If
                Else
                    ' Nunca dejo que se entre el punto en enteros
                    If bSepMiles Then
                        ' In integer mode a period is accepted only as a thousands separator. With
                        ' SeparadorMiles on and a comma as decimal separator, "1.234.567" can be
                        ' typed.
                        If sSepDecimal = "." Then
                            ' No se pueden teclear punto
                            KeyAscii = 0
                        End If
                    Else
                        ' si está desactivado el separador de miles es signo que es decimal
                        KeyAscii = 0
                    End If
                End If

            ' This mirrors the period case with the roles of the two symbols swapped.
            Case 44 ' coma
                If nTipoNumero = eTipoNumero.tnDecimal Then
                    If sSepDecimal = "," Then
                        ' si está seleccionado la coma como separador decimal
                        If InStr(Me.Text, ",") <> 0 Then
                            ' Si ya está la coma en el texto, no dejo que se teclee
                            KeyAscii = 0
                        End If
                    End If
                Else
                    ' Nunca dejo que se entre la coma en enteros
                    If bSepMiles Then
                        If sSepDecimal = "," Then
                            ' No se puede teclear coma
                            KeyAscii = 0
                        End If
                    Else
                        ' si está desactivado el separador de miles es signo que es decimal
                        KeyAscii = 0
                    End If
                End If

            Case Else
                ' Se para el resto (letras, simbolos, puntuación, etc)
                KeyAscii = 0
        End Select

        ' Setting KeyAscii to 0 changes nothing on its own. Only Handled = True stops the
        ' character from reaching the text.
        If KeyAscii = 0 Then
            e.Handled = True
        Else
            e.Handled = False
        End If
    End Sub


End Class
