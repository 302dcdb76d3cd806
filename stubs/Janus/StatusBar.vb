' Stand-in for the Janus status bar: a Windows Forms StatusBar whose panels are found by Key and
' which raises PanelDoubleClick when a panel is double-clicked.
Namespace Janus.Windows.UI.StatusBar
    Public Class UIStatusBarPanel
        Inherits StatusBarPanel
        Public BorderColor As Color
        Public ProgressBarValue As Integer

        Public Property Key() As String
            Get
                Return Name
            End Get
            Set(ByVal value As String)
                Name = value
            End Set
        End Property
    End Class

    Public Class StatusBarEventArgs
        Inherits EventArgs
        Public ReadOnly Panel As UIStatusBarPanel

        Public Sub New(ByVal panel As UIStatusBarPanel)
            Me.Panel = panel
        End Sub
    End Class

    Public Class UIStatusBar
        Inherits System.Windows.Forms.StatusBar
        Public PanelsBorderColor As Color
        Public Event PanelDoubleClick(ByVal sender As Object, ByVal e As StatusBarEventArgs)

        Public Sub New()
            ShowPanels = True
        End Sub

        Protected Overrides Sub OnPanelClick(ByVal e As StatusBarPanelClickEventArgs)
            MyBase.OnPanelClick(e)
            If e.Clicks = 2 Then RaiseEvent PanelDoubleClick(Me, New StatusBarEventArgs(e.StatusBarPanel))
        End Sub
    End Class
End Namespace
