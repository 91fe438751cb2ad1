' Exposes caption text, body text and two gradient colors that pass straight through to two labels
' and a nested gradient panel; the form itself keeps no copies. Each color setter on the panel
' stores the value and invalidates, so the next OnPaint builds a fresh brush from the current
' fields. Each property has two names that read and write the same control, so setting either one
' replaces the other's value.
Option Strict On
Option Explicit On

Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace GradientDialog
Friend Class GradientForm

	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub
	Public Property Snag_Caption() As String
		Get
			Return label1.Text
		End Get
		Set(ByVal Value As String)
			label1.Text = Value
		End Set
	End Property
	''' <summary>
	''' Shares label1 with Snag_Caption, so whichever of the two was assigned last is what both
	''' return.
	''' </summary>
	Public Property MessageBoxCaption() As String
		Get
			Return label1.Text
		End Get
		Set
			label1.Text = Value
		End Set
	End Property
	Public Property Snag_Text() As String
		Get
			Return label2.Text
		End Get
		Set(ByVal Value As String)
			label2.Text = Value
		End Set
	End Property
	''' <summary>
	''' Same label as Snag_Text; the two names are interchangeable.
	''' </summary>
	Public Property MessageBoxText() As String
		Get
			Return label2.Text
		End Get
		Set
			label2.Text = Value
		End Set
	End Property
	''' <summary>
	''' Reads the panel's stored field, so it returns the last color set through either begin-color
	''' property or the panel's default.
	''' </summary>
	Public Property Gradient_Begin() As Color
		Get
			Return panel1.GetGradientBegin()
		End Get
		Set(ByVal Value As Color)
			panel1.SetGradientBegin(Value)
		End Set
	End Property
	Public Property MessageBoxGradientBegin() As Color
		Get
			Return panel1.GetGradientBegin()
		End Get
		Set
			panel1.SetGradientBegin(Value)
		End Set
	End Property
	Public Property MessageBoxGradientEnd() As Color
		Get
			Return panel1.GetGradientEnd()
		End Get
		Set
			panel1.SetGradientEnd(Value)
		End Set
	End Property
	Public Property Gradient_End() As Color
		Get
			Return panel1.GetGradientEnd()
		End Get
		Set(ByVal Value As Color)
			panel1.SetGradientEnd(Value)
		End Set
	End Property
	' <summary>
	' Custom Class for drawing gradients in Windows Forms.
	' </summary>
	Friend Class GradientPanel
		Inherits System.Windows.Forms.Panel

		Private _gradientBegin As Color
		Private _gradientEnd As Color
		''' <summary>
		''' These flags only steer OnPaint; every setter below calls Invalidate so a change shows on
		''' the next repaint.
		''' </summary>
		Private _useGradient, _isGradientEnabled, _isVerticalGradient, _isDiagonalGradient, _paintEnabled As Boolean
		Public Function GetGradientBegin() As Color
			Return _gradientBegin
		End Function
		Public Sub SetGradientBegin(ByVal value As Color)
			Me._gradientBegin = value
			Me.Invalidate()
		End Sub
		Public Function GetPaintEnabled() As Boolean
			Return _paintEnabled
		End Function
		Public Sub SetPaintEnabled(ByVal value As Boolean)
			_paintEnabled = value
			Invalidate()
		End Sub
		Public Function GetUseGradient() As Boolean
			Return Me._useGradient
		End Function
		Public Sub SetUseGradient(ByVal value As Boolean)
			_useGradient = value
			Invalidate()
		End Sub
		Public Function GetIsVerticalGradient() As Boolean
			Return _isVerticalGradient
		End Function
		Public Sub SetIsVerticalGradient(ByVal value As Boolean)
			_isVerticalGradient = value
			Invalidate()
		End Sub
		Public Function GetIsDiagonalGradient() As Boolean
			Return _isDiagonalGradient
		End Function
		Public Sub SetIsDiagonalGradient(ByVal value As Boolean)
			_isDiagonalGradient = value
			Invalidate()
		End Sub
		Public Function GetIsGradientEnabled() As Boolean
			Return _isGradientEnabled
		End Function
		Public Sub SetIsGradientEnabled(ByVal value As Boolean)
			_isGradientEnabled = value
			Invalidate()
		End Sub
		Public Function GetGradientEnd() As Color
			Return _gradientEnd
		End Function
		Public Sub SetGradientEnd(ByVal value As Color)
			_gradientEnd = value
			Invalidate()
		End Sub

		''' <summary>
		''' ResizeRedraw repaints the whole gradient on resize instead of only the newly exposed
		''' strip, and double buffering with all painting in WM_PAINT avoids flicker, since OnPaint
		''' fills the entire area. With these defaults the panel paints horizontally from
		''' ActiveCaption to Control, with no bell shape.
		''' </summary>
		Public Sub New()
			MyBase.New()
			Me.SetStyle(ControlStyles.ResizeRedraw, True)
			Me.SetStyle(ControlStyles.DoubleBuffer, True)
			Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
			Me.SetStyle(ControlStyles.UserPaint, True)
			Me.SetStyle(ControlStyles.ContainerControl, True)
			Me._gradientBegin = SystemColors.ActiveCaption
			Me._gradientEnd = SystemColors.Control
			Me._useGradient = True
			Me._isGradientEnabled = True
			Me._isVerticalGradient = False
			Me._paintEnabled = False
			Me._isDiagonalGradient = True
		End Sub

		Protected Overrides Sub OnPaint(ByVal a As PaintEventArgs)
			Dim DGrdnMode As LinearGradientMode
			Dim DStartColor, DEndColor As Color
			Dim DGrdnBrush As LinearGradientBrush
			Dim rect As Rectangle
			' Set Gradient's StartColor and EndColor and gradient mode.
			DStartColor = Me._gradientBegin
			DEndColor = Me._gradientEnd
			' _useGradient picks horizontal or vertical, but a true _isVerticalGradient then
			' overrides it with a diagonal mode; for example, _useGradient False,
			' _isVerticalGradient True and _isDiagonalGradient False paints BackwardDiagonal.
			If (Me._useGradient) Then
				DGrdnMode = LinearGradientMode.Horizontal
			Else
				DGrdnMode = LinearGradientMode.Vertical
			End If
			' A false flag swaps the two colors rather than dropping the gradient, so the same
			' colors appear in reverse order.
			If Not Me._isGradientEnabled Then
				DStartColor = Me._gradientEnd
				DEndColor = Me._gradientBegin
			End If
			If Me._isVerticalGradient Then
				If Me._isDiagonalGradient Then
					DGrdnMode = LinearGradientMode.ForwardDiagonal
				Else
					DGrdnMode = LinearGradientMode.BackwardDiagonal
				End If
			End If
			' LinearGradientBrush rejects a rectangle with zero width or height, so a collapsed
			' panel skips painting entirely.
			If (Me.Width <= 0 OrElse Me.Height <= 0) Then
				Return
			End If
			' Fill control with gradient.
			rect = New Rectangle(0, 0, Me.Width, Me.Height)
			' Initialize a new instance of the Linear Brush.
			DGrdnBrush = New LinearGradientBrush(rect, DStartColor, DEndColor, DGrdnMode)
			' A sigma bell shape with focus 0.7 puts the end color at 70% of the way across and
			' fades back to the start color at the far edge.
			If _paintEnabled Then
				DGrdnBrush.SetSigmaBellShape(0.7F)
			End If

			' Draw the control's background with a gradient brush.
			a.Graphics.FillRectangle(DGrdnBrush, rect)
			' A new brush is created on every paint, so it is released here to free its GDI+
			' handle.
			DGrdnBrush.Dispose()
		End Sub 'OnPaint
	End Class
	''' <summary>
	''' Only closes the form; it sets no dialog result.
	''' </summary>
	Private Sub button1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.Close()
	End Sub
End Class
End Namespace
