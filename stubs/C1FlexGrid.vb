' Stand-in for ComponentOne's C1FlexGrid, not served here: only what ClassHandleGrid calls.
Imports System.Windows.Forms

Namespace Global.C1.Win.C1FlexGrid
    Public Class C1FlexGrid
        Inherits Control

        Public AllowEditing As Boolean = True
        Public Editor As Control

        Public Sub StartEditing()
            Editor = New TextBox()
            Controls.Add(Editor)
        End Sub
    End Class
End Namespace
