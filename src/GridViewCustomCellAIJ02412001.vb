''' <summary>
''' A DataGridView text cell that never draws a left border, keeps the grid's right border, and
''' keeps top and bottom borders only if the constructor flags ask for them. The grid calls
''' AdjustCellBorderStyle, and its returned style replaces the computed one.
''' </summary>
Public Class GridViewCustomCellAIJ02412001
    Inherits DataGridViewTextBoxCell

    Private lisSigTopLine As Boolean = False
    Private lisSigButtomLine As Boolean = False

    Public Sub New(ByVal isSigTopLine_In As Boolean, ByVal isSigButtomLine_In As Boolean)
        lisSigTopLine = isSigTopLine_In
        lisSigButtomLine = isSigButtomLine_In
    End Sub

    Public Overrides Function AdjustCellBorderStyle(ByVal borderStyleInput_In As DataGridViewAdvancedBorderStyle, ByVal borderStylePlaceHolder_In As DataGridViewAdvancedBorderStyle, ByVal verticalBorderAdded_In As Boolean, ByVal horizontalBorderAdded_In As Boolean, ByVal firstVisibleColumn_In As Boolean, ByVal firstVisibleRow_In As Boolean) As DataGridViewAdvancedBorderStyle

        ' Left is cleared whatever the grid's input style says.
        borderStylePlaceHolder_In.Left = DataGridViewAdvancedCellBorderStyle.None
        borderStylePlaceHolder_In.Right = borderStyleInput_In.Right

        ' For example, New(False, True) keeps only the right and bottom borders.
        If Me.lisSigTopLine = True Then
            borderStylePlaceHolder_In.Top = borderStyleInput_In.Top
        Else
            borderStylePlaceHolder_In.Top = DataGridViewAdvancedCellBorderStyle.None
        End If

        If Me.lisSigButtomLine = True Then
            borderStylePlaceHolder_In.Bottom = borderStyleInput_In.Bottom
        Else
            borderStylePlaceHolder_In.Bottom = DataGridViewAdvancedCellBorderStyle.None
        End If

        ' The grid-supplied placeholder is filled and returned rather than a new object.
        Return borderStylePlaceHolder_In
    End Function

End Class
