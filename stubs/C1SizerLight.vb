' Stand-in for ComponentOne's C1SizerLight (C1.Win.C1Sizer), which no registry here serves.
' Written for this project: while enabled, it keeps the controls of its form in proportion to
' the form's client area as the form is resized.
Namespace C1.Win.C1Sizer

    Public Class C1SizerLight
        Inherits System.ComponentModel.Component
        Implements System.ComponentModel.ISupportInitialize

        Private mEnabled As Boolean = True
        Private mForm As Form
        Private mBaseSize As Size
        Private mBounds As New Dictionary(Of Control, Rectangle)

        ' Fonts keep their size; the project sets this to False.
        Public Property ResizeFonts As Boolean

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>
        ''' Enabling takes the current layout as the one to keep in proportion.
        ''' </summary>
        Public Property Enabled As Boolean
            Get
                Return mEnabled
            End Get
            Set(ByVal value As Boolean)
                mEnabled = value
                If value AndAlso mForm IsNot Nothing Then TakeLayout()
            End Set
        End Property

        Public Sub SetAutoResize(ByVal form As Form, ByVal value As Boolean)
            mForm = form
            AddHandler form.Resize, AddressOf Form_Resize
        End Sub

        Private Sub TakeLayout()
            mBaseSize = mForm.ClientSize
            mBounds.Clear()
            AddBounds(mForm)
        End Sub

        Private Sub AddBounds(ByVal parent As Control)
            For Each c As Control In parent.Controls
                mBounds(c) = c.Bounds
                AddBounds(c)
            Next
        End Sub

        Private Sub Form_Resize(ByVal sender As Object, ByVal e As EventArgs)
            If Not mEnabled OrElse mBaseSize.Width = 0 OrElse mBaseSize.Height = 0 Then Exit Sub
            If mForm.WindowState = FormWindowState.Minimized Then Exit Sub
            Dim fx As Double = mForm.ClientSize.Width / mBaseSize.Width
            Dim fy As Double = mForm.ClientSize.Height / mBaseSize.Height
            mForm.SuspendLayout()
            For Each pair As KeyValuePair(Of Control, Rectangle) In mBounds
                Dim r As Rectangle = pair.Value
                pair.Key.Bounds = New Rectangle(CInt(r.X * fx), CInt(r.Y * fy), CInt(r.Width * fx), CInt(r.Height * fy))
            Next
            mForm.ResumeLayout()
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
