Namespace Constant
    ''' <summary>
    ''' The market watch grid's kinds of cell data, cell states, fill styles, alignments and sort
    ''' directions; the colour keys and layout codes come from Constant.GridConstants of Constants.
    ''' </summary>
    Public Class GridConstants
        Inherits Global.Constant.GridConstants

        Public Shadows Enum DataType
            [String]
            [Int]
            Float
            [DateTime]
            INT_32
            BIG_INT
            [CHAR]
            CurrencyType
            NumberType
            [Decimal]
            [Double]
        End Enum

        ''' <summary>
        ''' The CH_ names are the states a broadcast update gives a cell; CH_HIGH marks a changed
        ''' text cell.
        ''' </summary>
        Public Shadows Enum CellState
            NoChange
            Up
            Down
            NoChangeWithCtrlKey
            CH_HIGH
            CH_NONE = NoChange
            CH_UP = Up
            CH_DOWN = Down
        End Enum

        Public Shadows Enum FillStyleBorder
            SolidBG
            OutlineBG
            None
            Solid
            Fixed
        End Enum

        Public Shadows Enum TextAlignment
            Left
            Center
            Right
        End Enum

        Public Shadows Enum SortDirection
            None
            Asending
            Desending
        End Enum
    End Class
End Namespace
