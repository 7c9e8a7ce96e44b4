' Stand-in for BHBut.BouncingHoverButton, a third-party button that no package registry serves: a
' Button that paints its background in two colours, other ones on hover and on click, and a border.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace BHBut

    Public Class BouncingHoverButton
        Inherits Button

        Public Enum FltStyle
            Flat
        End Enum

        Public Shadows FlatStyle As FltStyle
        Public BackColor1, BackColor2, HoverColor1, HoverColor2, ClickColor1, ClickColor2 As Color
        Public HoverForeColor, BorderNormalColor, BorderHoverColor As Color
        Public DrawBorder, BorderHover As Boolean

        ''' <summary>
        ''' Paints the two colours top to bottom, the image where TextImageRelation puts it beside
        ''' the text, the text centred in the rest, and the border. Button repaints itself when the
        ''' mouse enters, leaves, presses or lets go.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim mis = ClientRectangle.Contains(PointToClient(MousePosition))
            Dim klik = mis And MouseButtons = MouseButtons.Left
            Dim boja1 = BackColor1, boja2 = BackColor2, bojaTeksta = ForeColor
            If klik Then
                boja1 = ClickColor1
                boja2 = ClickColor2
            ElseIf mis Then
                boja1 = HoverColor1
                boja2 = HoverColor2
                bojaTeksta = HoverForeColor
            End If
            Using cetka As New LinearGradientBrush(ClientRectangle, boja1, boja2, LinearGradientMode.Vertical)
                e.Graphics.FillRectangle(cetka, ClientRectangle)
            End Using
            Dim podrucje = ClientRectangle
            If Image IsNot Nothing Then
                Dim x = (Width - Image.Width) \ 2
                If TextImageRelation = TextImageRelation.ImageBeforeText Then
                    x = 4
                    podrucje = Rectangle.FromLTRB(x + Image.Width, 0, Width, Height)
                ElseIf TextImageRelation = TextImageRelation.TextBeforeImage Then
                    x = Width - Image.Width - 4
                    podrucje.Width = x
                End If
                e.Graphics.DrawImage(Image, x, (Height - Image.Height) \ 2)
            End If
            TextRenderer.DrawText(e.Graphics, Text, Font, podrucje, bojaTeksta, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            If DrawBorder Then
                ControlPaint.DrawBorder(e.Graphics, ClientRectangle, If(mis And BorderHover, BorderHoverColor, BorderNormalColor), ButtonBorderStyle.Solid)
            End If
        End Sub
    End Class
End Namespace
