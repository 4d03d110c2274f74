' Stand-in for the Janus Windows Forms control suite (commercial, not served by any
' registry), built on the Windows Forms controls: only the members the forms use.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace Janus.Windows.UI
    Public Enum Appearance
        FlatBorderless
    End Enum
End Namespace

Namespace Janus.Windows.GridEX
    Public Enum TextAlignment
        Near
    End Enum
End Namespace

Namespace Janus.Windows.GridEX.EditControls
    Public Class EditBox
        Inherits TextBox
        Public Property TextAlignment As TextAlignment
        Public Property AutoScrollMargin As Size
        Public Property AutoScrollMinSize As Size
    End Class
End Namespace

Namespace Janus.Windows.EditControls
    Public Enum BackgroundStyle
        Panel
        ToolbarBand
    End Enum

    Public Enum ButtonStyle
        Button
    End Enum

    Public Class UIButton
        Inherits Button
        Public Property Appearance As UI.Appearance
        Public Property ButtonStyle As ButtonStyle
        ' Mono insets a button's text by 4 pixels a side: lets it show in a 16 pixel button.
        Public Sub New()
            Padding = New Padding(0, -4, 0, -4)
        End Sub
    End Class

    ' Sized to its text, which Mono would wrap out of sight.
    Public Class UICheckBox
        Inherits CheckBox
        Public Sub New()
            AutoSize = True
        End Sub
    End Class

    ' A panel (so DockPadding works) that draws its caption and a frame.
    Public Class UIGroupBox
        Inherits Panel
        Implements ISupportInitialize
        Public Property BackgroundStyle As BackgroundStyle

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Text = "" Then Return
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 6, Width - 1, Height - 7)
            Dim c As Color = If(Enabled, ForeColor, SystemColors.GrayText)
            TextRenderer.DrawText(e.Graphics, Text, Font, New Point(6, 0), c, BackColor)
        End Sub
    End Class
End Namespace

Namespace Janus.Windows.UI.StatusBar
    Public Class UIStatusBar
        Inherits System.Windows.Forms.StatusBar
        Public Property PanelsBorderColor As Color
        Public Sub New()
            ShowPanels = True
        End Sub
    End Class

    ' Key is the panel's Name, which Panels.Item(key) looks up.
    Public Class UIStatusBarPanel
        Inherits StatusBarPanel
        Public Property BorderColor As Color
        Public Property ProgressBarValue As Integer
        Public Property Key As String
            Get
                Return Name
            End Get
            Set(value As String)
                Name = value
            End Set
        End Property
    End Class
End Namespace
