' Stand-in for the vendor's DevExpress.Utils3.dll, not the vendor's library: the appearance that
' the tree list and image combo box paint with, and the shared tooltip controller whose appearance
' dlgViewDataset sets (a plain property bag: no control here reads it back).
Namespace Global.DevExpress.Utils

    Public Class AppearanceObject

        Public Property BackColor As Color = Color.Empty
        Public Property BackColor2 As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
        Public Property GradientMode As Drawing2D.LinearGradientMode = Drawing2D.LinearGradientMode.Horizontal
        Public Property Font As Font

    End Class

    Public Class ToolTipController

        Private Shared ReadOnly oDefault As New ToolTipController

        Public Shared ReadOnly Property DefaultController As ToolTipController
            Get
                Return oDefault
            End Get
        End Property

        Public ReadOnly Property Appearance As New AppearanceObject

    End Class

End Namespace
