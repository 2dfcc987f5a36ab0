' Stand-in for the FlexCell grid control, written from the program's calls (not from the maker's
' library): the enums and the cell, column, row, range, combo and page-setup objects that
' Grid hands out. Only the members the forms use.
Imports System.Drawing.Printing

Namespace FlexCell

    ' Numbers the designers and forms write as integers: 10 and 14 right-align, 5 and 6 centre,
    ' the rest are "general" (numbers right, text left).
    Public Enum AlignmentEnum
        GeneralGeneral = 0
        GeneralCenter = 1
        GeneralRight = 2
        Center = 5
        CenterCenter = 6
        RightCenter = 10
    End Enum

    Public Enum BorderStyleEnum
        None = 0
        FixedSingle = 1
        FixedSingleCol = 2
    End Enum

    ' 1 is the combo column (the forms write "CellType = 1").
    Public Enum CellTypeEnum
        TextBox = 0
        ComboBox = 1
        CheckBox = 2
        Calendar = 3
        DateTimePicker = 4
    End Enum

    ' 6 is written as a number beside DecimalLength: a decimal number.
    Public Enum MaskEnum
        None = 0
        Numeric = 1
        [Decimal] = 2
        PositiveFloat = 3
        DecimalNumber = 6
    End Enum

    Public Enum EdgeEnum
        NoEdge = 0
        Top = 2
        TopEdge = 2
        Right = 4
        Bottom = 8
        BottomEdge = 8
        Buttom = 8
        Outside = 15
    End Enum

    Public Enum LineStyleEnum
        None = 0
        Thin = 1
        Thick = 2
        Dot = 3
        [Double] = 4
        [Single] = 5
    End Enum

    Public Enum SelectionModeEnum
        Free = 0
        ByRow = 1
    End Enum

    Public Enum DateFormatEnum
        YearMonthDay = 0
        MonthDayYear = 1
        DayMonthYear = 2
    End Enum

    Public Class GridCell
        Friend ReadOnly Owner As GridRow
        Friend mText As String = ""

        Friend Sub New(owner As GridRow)
            Me.Owner = owner
        End Sub

        Public ReadOnly Property Row As Integer
            Get
                Return Owner.Grid.RowIndex(Owner)
            End Get
        End Property

        Public ReadOnly Property Col As Integer
            Get
                Return Owner.Cells.IndexOf(Me)
            End Get
        End Property

        ' While the cell is being edited its text is the editor's, so a KeyUp handler reads what
        ' has been typed so far.
        Public Property Text As String
            Get
                Return Owner.Grid.EditedText(Me)
            End Get
            Set(value As String)
                Owner.Grid.SetText(Me, If(value, ""))
            End Set
        End Property

        Public Property FontBold As Boolean
        Public Property FontItalic As Boolean
        Public Property Font As Font
        Public Property ForeColor As Color
        ' -1: the column's alignment.
        Public Property Alignment As AlignmentEnum = CType(-1, AlignmentEnum)
        Public Property Locked As Boolean

        ' Borders are not drawn (the grid lines are); the setting is taken and dropped.
        Public WriteOnly Property Border(edge As EdgeEnum) As LineStyleEnum
            Set(value As LineStyleEnum)
            End Set
        End Property

        Public Sub SetFocus()
            Owner.Grid.SetActive(Row, Col, True)
        End Sub
    End Class

    Public Class GridColumn
        Friend ReadOnly Grid As Grid
        Friend Combo As GridComboBox
        Private mFormat As String

        Friend Sub New(grid As Grid, width As Integer)
            Me.Grid = grid
            Me.Width = width
        End Sub

        Public Property Width As Integer
        Public Property Visible As Boolean = True
        Public Property Alignment As AlignmentEnum
        Public Property Locked As Boolean
        Public Property Mask As MaskEnum
        Public Property DecimalLength As Integer
        Public Property MaxLength As Integer
        Public Property CellType As CellTypeEnum

        ' On a bound grid the column's values are written again in the new format.
        Public Property FormatString As String
            Get
                Return mFormat
            End Get
            Set(value As String)
                mFormat = value
                Grid.FillColumn(Me)
            End Set
        End Property
    End Class

    Public Class GridRow
        Friend ReadOnly Grid As Grid
        Friend ReadOnly Cells As New List(Of GridCell)
        Private mHeight As Integer

        Friend Sub New(grid As Grid, cols As Integer)
            Me.Grid = grid
            For i As Integer = 1 To cols
                Cells.Add(New GridCell(Me))
            Next
        End Sub

        Public Property Height As Integer
            Get
                Return If(mHeight > 0, mHeight, Grid.DefaultRowHeight)
            End Get
            Set(value As Integer)
                mHeight = value
            End Set
        End Property

        Public Sub Delete()
            Grid.DeleteRow(Me)
        End Sub
    End Class

    Public Class GridRange
        Private ReadOnly Grid As Grid
        Private ReadOnly Area As Rectangle

        Friend Sub New(grid As Grid, area As Rectangle)
            Me.Grid = grid
            Me.Area = area
        End Sub

        ' The merged cells show the first cell's text across the whole range.
        Public Sub Merge()
            Grid.Merges.Add(Area)
            Grid.Invalidate()
        End Sub
    End Class

    ' The list behind a combo column; also the editor shown in its cells. (Not named ComboBox:
    ' forms that import FlexCell mean the WinForms one by that name.)
    Public Class GridComboBox
        Inherits System.Windows.Forms.ComboBox

        ' Kept only: on leaving the cell the typed text always picks the item it starts.
        Public Property AutoComplete As Boolean

        ' The forms pass the index: the item's text.
        Public Overloads Function GetItemText(index As Integer) As String
            Return MyBase.GetItemText(Items(index))
        End Function
    End Class

    ' Sizes in hundredths of an inch, as System.Drawing.Printing has them.
    Public Class GridPageSetup
        Public Property CenterHorizontally As Boolean
        Public Property PrintFixedRow As Boolean = True
        Public Property PrintGridLines As Boolean = True
        Public Property PaperSize As PaperSize
        Public Property LeftMargin As Single = 50
        Public Property RightMargin As Single = 50
    End Class

    ' A title line printed and exported above the grid; Space is the gap above it.
    Public Class ReportTitle
        Public ReadOnly Text As String, Font As Font, Alignment As HorizontalAlignment, ForeColor As Color
        Public ReadOnly PrintOnAllPages As Boolean, Space As Integer

        Public Sub New(text As String, font As Font, alignment As HorizontalAlignment, foreColor As Color, printOnAllPages As Boolean, space As Integer)
            Me.Text = text
            Me.Font = font
            Me.Alignment = alignment
            Me.ForeColor = foreColor
            Me.PrintOnAllPages = printOnAllPages
            Me.Space = space
        End Sub
    End Class

End Namespace
