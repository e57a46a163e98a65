''' <summary>
''' Tab control of the main form. The designer sets DrawMode to OwnerDrawFixed and a BackColor, so
''' this class draws each tab header itself: the header in the control's BackColor and the tab's
''' text centred in the control's font.
''' </summary>
Public Class TabControl
    Inherits System.Windows.Forms.TabControl

    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        Dim page As TabPage = TabPages(e.Index)
        Using back As New SolidBrush(BackColor)
            e.Graphics.FillRectangle(back, e.Bounds)
        End Using
        TextRenderer.DrawText(e.Graphics, page.Text, Font, e.Bounds, Color.Black, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        MyBase.OnDrawItem(e)
    End Sub

End Class
