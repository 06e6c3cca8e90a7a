''' <summary>
''' 枠線の色を指定できるグループボックス
''' </summary>
Public Class ColoredGroupBox1
    Inherits GroupBox

    ''' <summary>枠線の色</summary>
    Public Property BorderColor As Color = Color.DarkGray
    ''' <summary>見出しの幅に加える余白</summary>
    Public Property AddWidth As Integer
    ''' <summary>枠線上端の位置(見出しの高さに合わせる)</summary>
    Public Property AdjustHeight As Integer

    ''' <summary>
    ''' No MyBase.OnPaint call is made, so the whole face is cleared and drawn here.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' Half of AdjustHeight, e.g. 12 gives 6, so the top line crosses the middle of the
        ' caption.
        Dim intTop As Integer = AdjustHeight \ 2

        e.Graphics.Clear(Me.BackColor)
        Using objPen As New Pen(BorderColor)
            ' The - 1 terms keep the right and bottom lines inside the control.
            e.Graphics.DrawRectangle(objPen, 0, intTop, Me.Width - 1, Me.Height - 1 - intTop)
        End Using

        '見出し(枠線を消して表示)
        If Me.Text.Length <> 0 Then
            Dim objSize As Size = TextRenderer.MeasureText(Me.Text, Me.Font)
            Using objBrush As New SolidBrush(Me.BackColor)
                ' Blanks the top line under the caption, widened by AddWidth.
                e.Graphics.FillRectangle(objBrush, 6, 0, objSize.Width + AddWidth, objSize.Height)
            End Using
            ' Half of AddWidth goes before the text. With AddWidth 8 the text starts at x = 10,
            ' leaving 4 pixels on each side.
            TextRenderer.DrawText(e.Graphics, Me.Text, Me.Font, New Point(6 + AddWidth \ 2, 0), Me.ForeColor)
        End If
    End Sub

End Class
