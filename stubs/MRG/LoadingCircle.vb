' Stand-in for MRG.Controls.UI (the LoadingCircle spinner library): LoadingCircle, a small control
' that draws rotating spokes while Active, and LoadingCircleToolStripMenuItem, which hosts one in a
' ToolStrip. Only the members the program uses are here.
Imports System.Drawing.Drawing2D

Namespace Global.MRG.Controls.UI

    Public Class LoadingCircle
        Inherits Control

        Public Enum StylePresets
            MacOSX
            Firefox
            IE7
            Custom
        End Enum

        Private WithEvents _relogio As New Timer()
        Private _posicao As Integer
        Private _ativo As Boolean
        Private _preset As StylePresets = StylePresets.Custom

        Public Property Color As Color = SystemColors.ControlDark
        Public Property OuterCircleRadius As Integer = 10
        Public Property InnerCircleRadius As Integer = 8
        Public Property NumberSpoke As Integer = 10
        Public Property SpokeThickness As Integer = 4

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor, True)
            _relogio.Interval = 100
        End Sub

        ''' <summary>True turns the spokes; False stops them.</summary>
        Public Property Active As Boolean
            Get
                Return _ativo
            End Get
            Set(value As Boolean)
                _ativo = value
                _relogio.Enabled = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Milliseconds between two steps of the rotation.</summary>
        Public Property RotationSpeed As Integer
            Get
                Return _relogio.Interval
            End Get
            Set(value As Integer)
                If value > 0 Then _relogio.Interval = value
            End Set
        End Property

        ''' <summary>Sets radius, spokes and thickness of the named look.</summary>
        Public Property StylePreset As StylePresets
            Get
                Return _preset
            End Get
            Set(value As StylePresets)
                _preset = value
                Select Case value
                    Case StylePresets.MacOSX : OuterCircleRadius = 10 : InnerCircleRadius = 5 : NumberSpoke = 12 : SpokeThickness = 2
                    Case StylePresets.Firefox : OuterCircleRadius = 10 : InnerCircleRadius = 8 : NumberSpoke = 9 : SpokeThickness = 4
                    Case StylePresets.IE7 : OuterCircleRadius = 9 : InnerCircleRadius = 8 : NumberSpoke = 24 : SpokeThickness = 4
                End Select
                Invalidate()
            End Set
        End Property

        Private Sub _relogio_Tick(sender As Object, e As EventArgs) Handles _relogio.Tick
            _posicao = (_posicao + 1) Mod Math.Max(NumberSpoke, 1)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If NumberSpoke <= 0 Then Return
            e.Graphics.SmoothingMode = SmoothingMode.HighQuality
            Dim centro As New PointF(Width / 2.0F, Height / 2.0F)
            For i As Integer = 0 To NumberSpoke - 1
                ' The spoke at the current position is drawn solid; the ones behind it fade out.
                Dim passo As Integer = (i - _posicao + NumberSpoke) Mod NumberSpoke
                Dim alfa As Integer = If(_ativo, 255 - (passo * 200 \ NumberSpoke), 60)
                Dim angulo As Double = 2 * Math.PI * i / NumberSpoke
                Dim dentro As New PointF(centro.X + CSng(InnerCircleRadius / 2.0 * Math.Cos(angulo)), centro.Y + CSng(InnerCircleRadius / 2.0 * Math.Sin(angulo)))
                Dim fora As New PointF(centro.X + CSng(OuterCircleRadius * Math.Cos(angulo)), centro.Y + CSng(OuterCircleRadius * Math.Sin(angulo)))
                Using caneta As New Pen(Drawing.Color.FromArgb(alfa, Color), SpokeThickness)
                    caneta.StartCap = LineCap.Round : caneta.EndCap = LineCap.Round
                    e.Graphics.DrawLine(caneta, dentro, fora)
                End Using
            Next
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _relogio.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

    ''' <summary>A LoadingCircle hosted as an item of a ToolStrip.</summary>
    Public Class LoadingCircleToolStripMenuItem
        Inherits ToolStripControlHost

        Public Sub New()
            MyBase.New(New LoadingCircle() With {.Size = New Size(24, 24)})
        End Sub

        Public ReadOnly Property LoadingCircleControl As LoadingCircle
            Get
                Return CType(Control, LoadingCircle)
            End Get
        End Property

    End Class

End Namespace
