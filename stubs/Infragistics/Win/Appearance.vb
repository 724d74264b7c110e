' Stand-in replacement, written from TELLERA.NET's callers: the colour, font and image settings the
' designer files put on grids and explorer-bar items. The controls read them back when they lay
' themselves out.
Namespace Infragistics.Win

    ''' <summary>
    ''' A set of look settings. A colour left empty, an Image left Nothing or a FontData field left
    ''' unset means "take the control's own value".
    ''' </summary>
    Public Class Appearance
        Inherits Component

        Private ReadOnly _fontData As New FontData

        Public Property BackColor As Color = Color.Empty
        Public Property BackColor2 As Color = Color.Empty
        Public Property BorderColor As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
        Public Property BackGradientStyle As GradientStyle = GradientStyle.Default
        Public Property BackGradientAlignment As GradientAlignment = GradientAlignment.Default
        Public Property TextTrimming As TextTrimming = TextTrimming.Default
        ''' <summary>An Image, or the index of an image in the owning control's image list.</summary>
        Public Property Image As Object

        ''' <summary>Horizontal text alignment by name: "Left", "Center" or "Right".</summary>
        Public Property TextHAlignAsString As String = ""

        ''' <summary>Names of sub-objects whose resources were applied, "|"-separated; kept as given.</summary>
        Public Property ForceApplyResources As String = ""

        ''' <summary>Font settings; the designer applies resources to this object in place.</summary>
        Public ReadOnly Property FontData As FontData
            Get
                Return _fontData
            End Get
        End Property

        ''' <summary>The image as a picture, looking an index up in the given list.</summary>
        Friend Function GetImage(images As ImageList) As Image
            If TypeOf Image Is Image Then Return DirectCast(Image, Image)
            If TypeOf Image Is Integer AndAlso images IsNot Nothing Then
                Dim index As Integer = CInt(Image)
                If index >= 0 AndAlso index < images.Images.Count Then Return images.Images(index)
            End If
            Return Nothing
        End Function

        ''' <summary>The DataGridView alignment for TextHAlignAsString, or NotSet.</summary>
        Friend Function GetAlignment() As DataGridViewContentAlignment
            Select Case If(TextHAlignAsString, "").Trim.ToLowerInvariant
                Case "left" : Return DataGridViewContentAlignment.MiddleLeft
                Case "center" : Return DataGridViewContentAlignment.MiddleCenter
                Case "right" : Return DataGridViewContentAlignment.MiddleRight
            End Select
            Return DataGridViewContentAlignment.NotSet
        End Function
    End Class

    ''' <summary>Font settings of an Appearance; empty or Default fields keep the base font's.</summary>
    Public Class FontData
        Public Property Name As String = ""
        Public Property SizeInPoints As Single
        Public Property Bold As DefaultableBoolean = DefaultableBoolean.Default
        Public Property Italic As DefaultableBoolean = DefaultableBoolean.Default
        Public Property Underline As DefaultableBoolean = DefaultableBoolean.Default

        ''' <summary>The base font changed by the fields that are set.</summary>
        Friend Function ApplyTo(baseFont As Font) As Font
            If String.IsNullOrEmpty(Name) AndAlso SizeInPoints <= 0 AndAlso Bold = DefaultableBoolean.Default _
                AndAlso Italic = DefaultableBoolean.Default AndAlso Underline = DefaultableBoolean.Default Then
                Return baseFont
            End If
            Dim style As FontStyle = baseFont.Style
            style = Switch(style, FontStyle.Bold, Bold)
            style = Switch(style, FontStyle.Italic, Italic)
            style = Switch(style, FontStyle.Underline, Underline)
            Return New Font(If(String.IsNullOrEmpty(Name), baseFont.FontFamily.Name, Name),
                            If(SizeInPoints > 0, SizeInPoints, baseFont.SizeInPoints), style, GraphicsUnit.Point)
        End Function

        Private Shared Function Switch(style As FontStyle, flag As FontStyle, value As DefaultableBoolean) As FontStyle
            If value = DefaultableBoolean.True Then Return style Or flag
            If value = DefaultableBoolean.False Then Return style And Not flag
            Return style
        End Function
    End Class

End Namespace
