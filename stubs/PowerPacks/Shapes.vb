' Stand-in for Microsoft.VisualBasic.PowerPacks (not available here): only the shape classes
' MainForm's designer uses. A ShapeContainer draws its lines on its own surface.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Windows.Forms

Public MustInherit Class Shape
    Public Property Name As String

    Friend MustOverride Sub Draw(ByVal g As Graphics)
End Class

Public Class LineShape
    Inherits Shape

    Public Property X1 As Integer
    Public Property Y1 As Integer
    Public Property X2 As Integer
    Public Property Y2 As Integer

    Friend Overrides Sub Draw(ByVal g As Graphics)
        g.DrawLine(Pens.Black, X1, Y1, X2, Y2)
    End Sub
End Class

Public Class ShapeContainer
    Inherits Control

    Public ReadOnly Property Shapes As New List(Of Shape)

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        For Each s As Shape In Shapes
            s.Draw(e.Graphics)
        Next
    End Sub
End Class
