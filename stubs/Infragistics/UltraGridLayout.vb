' Stand-in for the layout settings of the commercial Infragistics UltraGrid, which no registry
' serves. These are the settings that frmLHScreen's designer code makes; they are kept as plain
' values, and the grid itself is always read-only, has no add-new row and fills its width with
' its columns, as those settings ask.
Namespace Infragistics.Win.UltraWinGrid

    ''' <summary>The grid-wide settings behind UltraGrid.DisplayLayout.</summary>
    Public Class UltraGridLayout
        Public Property Appearance As Appearance
        Public Property AutoFitStyle As AutoFitStyle
        Public Property BorderStyle As UIElementBorderStyle
        Public Property CaptionVisible As DefaultableBoolean
        Public ReadOnly Property GroupByBox As New GroupByBox
        Public Property MaxColScrollRegions As Integer
        Public Property MaxRowScrollRegions As Integer
        Public ReadOnly Property Override As New UltraGridOverride
        Public Property ScrollBounds As ScrollBounds
        Public Property ScrollStyle As ScrollStyle
    End Class

    ''' <summary>The settings of the box above the rows that groups them by a column.</summary>
    Public Class GroupByBox
        Public Property Appearance As Appearance
        Public Property BandLabelAppearance As Appearance
        Public Property BorderStyle As UIElementBorderStyle
        Public Property PromptAppearance As Appearance
    End Class

    ''' <summary>The default settings of the grid's rows, cells and headers.</summary>
    Public Class UltraGridOverride
        Public Property ActiveCellAppearance As Appearance
        Public Property ActiveRowAppearance As Appearance
        Public Property AllowAddNew As AllowAddNew
        Public Property AllowDelete As DefaultableBoolean
        Public Property AllowUpdate As DefaultableBoolean
        Public Property BorderStyleCell As UIElementBorderStyle
        Public Property BorderStyleRow As UIElementBorderStyle
        Public Property CardAreaAppearance As Appearance
        Public Property CellAppearance As Appearance
        Public Property CellClickAction As CellClickAction
        Public Property CellPadding As Integer
        Public Property GroupByRowAppearance As Appearance
        Public Property HeaderAppearance As Appearance
        Public Property HeaderClickAction As HeaderClickAction
        Public Property HeaderStyle As HeaderStyle
        Public Property RowAppearance As Appearance
        Public Property RowSelectorHeaderStyle As RowSelectorHeaderStyle
        Public Property RowSelectors As DefaultableBoolean
        Public Property TemplateAddRowAppearance As Appearance
        Public Property WrapHeaderText As DefaultableBoolean
    End Class

    Public Enum AutoFitStyle
        ResizeAllColumns
    End Enum

    Public Enum AllowAddNew
        No
    End Enum

    Public Enum CellClickAction
        RowSelect
    End Enum

    Public Enum HeaderClickAction
        SortMulti
    End Enum

    Public Enum RowSelectorHeaderStyle
        ColumnChooserButton
    End Enum

    Public Enum ScrollBounds
        ScrollToFill
    End Enum

    Public Enum ScrollStyle
        Immediate
    End Enum

End Namespace
