' Stand-in for Microsoft.VisualBasic.PowerPacks (not available on this machine): only the members
' the designer code uses. ShapeContainer is a transparent control that fills its parent and draws
' its line shapes.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.PowerPacks

    Public MustInherit Class Shape
        Private _visible As Boolean = True
        Public Property Name As String
        Friend Owner As ShapeContainer

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If Owner IsNot Nothing Then Owner.Invalidate()
            End Set
        End Property

        Friend MustOverride Sub Draw(g As Graphics)
    End Class

    Public Class LineShape
        Inherits Shape
        Public Property X1 As Integer
        Public Property Y1 As Integer
        Public Property X2 As Integer
        Public Property Y2 As Integer

        Friend Overrides Sub Draw(g As Graphics)
            ' This stub always draws a one-pixel line with the window-text pen, whereas the real
            ' PowerPacks LineShape draws with its own BorderColor, BorderWidth and BorderStyle.
            g.DrawLine(SystemPens.WindowText, X1, Y1, X2, Y2)
        End Sub
    End Class

    Public Class ShapeCollection
        Private ReadOnly _owner As ShapeContainer
        Friend ReadOnly Items As New System.Collections.Generic.List(Of Shape)

        Friend Sub New(owner As ShapeContainer)
            _owner = owner
        End Sub

        Public Sub AddRange(shapes As Shape())
            For Each s As Shape In shapes
                s.Owner = _owner
                Items.Add(s)
            Next
            _owner.Invalidate()
        End Sub
    End Class

    Public Class ShapeContainer
        Inherits Control
        Public ReadOnly Property Shapes As ShapeCollection

        Public Sub New()
            Shapes = New ShapeCollection(Me)
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint Or _
                     ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
            BackColor = Color.Transparent
            Dock = DockStyle.Fill
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each s As Shape In Shapes.Items
                If s.Visible Then s.Draw(e.Graphics)
            Next
        End Sub
    End Class

End Namespace
