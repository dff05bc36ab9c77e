' Stand-in for ComponentOne's C1DockingTab and C1DockingTabPage (C1.Win.C1Command), which no
' registry here serves. Written for this project on WinForms' own TabControl and TabPage, with
' only the members the project's designer code sets.
Namespace C1.Win.C1Command

    Public Enum TabStyleEnum
        Classic = 0
        Rounded = 1
        Sloping = 2
        Office2003 = 3
        Office2007 = 4
    End Enum

    Public Enum VisualStyle
        Custom = 0
        System = 1
        Office2010Blue = 11
    End Enum

    Public Class C1DockingTab
        Inherits TabControl
        Implements System.ComponentModel.ISupportInitialize

        Public Property TabsSpacing As Integer
        Public Property TabStyle As TabStyleEnum
        Public Property VisualStyleBase As VisualStyle

        Public Sub New()
            ' Fixed size mode lets ItemSize set the width of each tab as well as its height.
            Me.SizeMode = TabSizeMode.Fixed
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1DockingTabPage
        Inherits TabPage

        ' The caption of the page when it floats; the tab itself shows Text.
        Public Property CaptionText As String
    End Class

End Namespace
