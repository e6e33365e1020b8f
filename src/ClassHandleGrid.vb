' Watches one C1FlexGrid, and when an IME keystroke reaches an editable grid that has IME input
' enabled and no open editor, starts cell editing.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms

Friend Class ClassHandleGrid
    Private WithEvents grid As C1FlexGrid

    Public Sub InitGrid(ByRef gridTarget As C1FlexGrid)
        On Error Resume Next
        ' Assigning the WithEvents field connects the PreviewKeyDown handler below; calling this
        ' again moves it to the new grid.
        grid = gridTarget
        If Err.Number <> 0 Then
            Err.Clear()
        End If
    End Sub

    Public Sub New()
        MyBase.New()
        grid = Nothing
    End Sub

    Private Sub grid_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles grid.PreviewKeyDown
        On Error Resume Next
        ' Keys.ProcessKey is the key code reported while an IME handles input.
        If grid.AllowEditing AndAlso grid.ImeMode <> ImeMode.Off AndAlso grid.Editor Is Nothing AndAlso e.KeyCode = Keys.ProcessKey Then
            grid.StartEditing()
        End If
        If Err.Number <> 0 Then
            Err.Clear()
        End If
    End Sub
End Class
