' Stand-in for the C1.Win.C1TrueDBGrid data grid, a third-party control that no package registry
' serves: the members frmDIxml uses, on a DataGridView that shows the rows of its data source.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms

Namespace C1.Win.C1TrueDBGrid

    Public Enum MarqueeEnum
        DottedCellBorder
    End Enum

    Public Enum LineStyleEnum
        [Single]
    End Enum

    Public Class Style
    End Class

    Public Class GridLines
        Public Color As Color
        Public Style As LineStyleEnum
    End Class

    Public Class PreviewInfo
        Public Location As Point
        Public Size As Size
        Public ZoomFactor As Double
    End Class

    Public Class PrintInfo
        Public PageSettings As PageSettings
        Public ShowOptionsDialog As Boolean
    End Class

    Public Class C1TrueDBGrid
        Inherits DataGridView

        Public AllowColSelect, AllowRowSelect, EmptyRows, ExtendRightColumn As Boolean
        Public CaptionHeight, RecordSelectorWidth, RowHeight As Integer
        Public CaptionStyle, EditorStyle, EvenRowStyle, FilterBarStyle, FooterStyle, GroupStyle, HeadingStyle As Style
        Public HighLightRowStyle, InactiveStyle, OddRowStyle, RecordSelectorStyle, SelectedStyle, Style As Style
        Public CollapseColor, ExpandColor, RowSubDividerColor As Color
        Public GroupByCaption, PropBag As String
        Public MarqueeStyle As MarqueeEnum
        Public ReadOnly Images As New List(Of Image)
        Public ReadOnly PreviewInfo As New PreviewInfo
        Public ReadOnly PrintInfo As New PrintInfo
        Public ReadOnly RowDivider As New GridLines

        ''' <summary>
        ''' Binds the grid to dataMember of dataSource. holdFields keeps a column layout made
        ''' beforehand; this grid makes none, so its columns always come from the data.
        ''' </summary>
        Public Sub SetDataBinding(ByVal dataSource As Object, ByVal dataMember As String, ByVal holdFields As Boolean)
            Me.DataMember = dataMember
            Me.DataSource = dataSource
        End Sub
    End Class
End Namespace
