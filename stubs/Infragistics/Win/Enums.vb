' Stand-in replacement, written from TELLERA.NET's callers: the shared enums the designer files set.
Namespace Infragistics.Win

    ''' <summary>A yes/no setting that can also be left to the control's default.</summary>
    Public Enum DefaultableBoolean
        [Default]
        [True]
        [False]
    End Enum

    ''' <summary>Border drawn around an element.</summary>
    Public Enum UIElementBorderStyle
        [Default]
        Solid
        Dotted
    End Enum

    ''' <summary>Direction of a two-colour background.</summary>
    Public Enum GradientStyle
        [Default]
        Vertical
        Horizontal
    End Enum

    ''' <summary>What a gradient is laid out over.</summary>
    Public Enum GradientAlignment
        [Default]
        Element
    End Enum

    ''' <summary>Look of column headers.</summary>
    Public Enum HeaderStyle
        [Default]
        WindowsXPCommand
    End Enum

    ''' <summary>How text too long for its cell is cut.</summary>
    Public Enum TextTrimming
        [Default]
        Word
        EllipsisCharacter
    End Enum

End Namespace
