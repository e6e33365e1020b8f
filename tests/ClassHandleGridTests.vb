Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports Xunit

Public Class ClassHandleGridTests
    ''' <summary>
    ''' Hooks a new ClassHandleGrid to the grid, sends one key-down message and returns the grid's
    ''' editor afterwards, where null means no editor was opened.
    ''' </summary>
    Private Shared Function Press(grid As C1FlexGrid, key As Keys) As Control
        Call New prjMinPrice2017.ClassHandleGrid().InitGrid(grid)
        ' &H100 is WM_KEYDOWN, and the key code travels in wParam.
        grid.PreProcessControlMessage(Message.Create(grid.Handle, &H100, New IntPtr(key), IntPtr.Zero))
        Return grid.Editor
    End Function

    <Fact>
    Public Sub ImeKeystrokeOpensEditor()
        Assert.NotNull(Press(New C1FlexGrid(), Keys.ProcessKey))
    End Sub

    <Fact>
    Public Sub OtherCasesLeaveGridAlone()
        Assert.Null(Press(New C1FlexGrid(), Keys.A))
        Assert.Null(Press(New C1FlexGrid With {.AllowEditing = False}, Keys.ProcessKey))
        Assert.Null(Press(New C1FlexGrid With {.ImeMode = ImeMode.Off}, Keys.ProcessKey))
        Dim grid As New C1FlexGrid()
        grid.StartEditing()
        ' An editor that is already open must be kept, not replaced by a new one.
        Assert.Same(grid.Editor, Press(grid, Keys.ProcessKey))
    End Sub
End Class
