' Shows a grid of DevExpress check buttons as pixels: each button is painted as a solid black or
' white square by its checked state, with IsInverted swapping the two colours. Toggling any button
' raises Modified only while AllowModifiedEvent is True. The constructor attaches both handlers
' after InitializeComponent has created the buttons.
Partial Public Class Control_BitmapCharacter
    Inherits System.Windows.Forms.UserControl

    Public Event Modified As ModifiedEventHandler

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Only direct children are scanned, so check buttons nested inside another container get
        ' neither handler.
        For Each elCont As Control In Me.Controls
            If TypeOf elCont Is DevExpress.XtraEditors.CheckButton Then
                Dim elBtn As DevExpress.XtraEditors.CheckButton = DirectCast(elCont, DevExpress.XtraEditors.CheckButton)
                AddHandler elBtn.Paint, AddressOf _paint
                AddHandler elBtn.CheckedChanged, AddressOf _checkedchanged
            End If
        Next
    End Sub

    Private Sub _paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim elBtn As DevExpress.XtraEditors.CheckButton = DirectCast(sender, DevExpress.XtraEditors.CheckButton)

        Dim elBrushChecked As System.Drawing.Brush
        Dim elBrushUnchecked As System.Drawing.Brush

        If IsInverted = True Then
            elBrushChecked = Brushes.Black
            elBrushUnchecked = Brushes.White
        Else
            elBrushChecked = Brushes.White
            elBrushUnchecked = Brushes.Black
        End If

        If elBtn.Checked = True Then
            ' The one-pixel inset leaves an edge of the button's own drawing around the fill.
            e.Graphics.FillRectangle(elBrushChecked, 1, 1, elBtn.Width - 2, elBtn.Height - 2)
        Else
            e.Graphics.FillRectangle(elBrushUnchecked, 1, 1, elBtn.Width - 2, elBtn.Height - 2)
        End If
    End Sub

    Private Sub _checkedchanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If AllowModifiedEvent = True Then
            RaiseEvent Modified()
        End If
    End Sub

    ''' <summary>
    ''' Defaults to False, so toggles stay silent until a caller sets it True.
    ''' </summary>
    Public AllowModifiedEvent As Boolean = False
    Public IsInverted As Boolean = False

    Public Delegate Sub ModifiedEventHandler()
End Class
