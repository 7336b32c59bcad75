' Stand-in for GrapeCity MultiRow (GrapeCity.Win.MultiRow): the enums the template and the form name.
Namespace GrapeCity.Win.MultiRow
    ''' <summary>
    ''' These enums hold only a few of the members of MultiRow's own enums.
    ''' </summary>
    Public Enum LineStyle
        Thin = 0
    End Enum

    Public Enum MultiRowContentAlignment
        MiddleLeft = 0
        MiddleCenter = 1
        MiddleRight = 2
    End Enum

    Public Enum MultiRowTriState
        [True] = 0
        [False] = 1
    End Enum

    Public Enum MultiRowTextImageRelation
        ImageBeforeText = 0
        TextAboveImage = 1
    End Enum

    Public Enum TextEffect
        Flat = 0
    End Enum

    Public Enum ImeSentenceMode
        NoConversion = 0
    End Enum

    Public Enum MultiRowSelectionMode
        None = 0
        Row = 1
    End Enum

    Public Enum HoverDirection
        None = 0
    End Enum

    Public Enum CellButtonVisibility
        NotShown = 0
    End Enum

    Public Enum ResizeMode
        None = 0
    End Enum

    Public Enum EditMode
        EditOnKeystrokeOrShortcutKey = 0
    End Enum

    Public Enum GradientStyle
        None = 0
        Horizontal = 1
        Vertical = 2
    End Enum

    Public Enum GradientDirection
        Center = 0
    End Enum
End Namespace
