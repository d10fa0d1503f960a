''' <summary>
''' The grid's eight colours, with the defaults of ProjectInfo's loaders.
''' </summary>
<Serializable()> Public Class DisplayColors
    Public HighlightRow As Color = Color.NavajoWhite
    Public HighlightCol As Color = Color.PaleGreen
    Public MainGrid As Color = Color.LightYellow
    Public MainGridLines As Color = Color.Black
    Public ColGrid As Color = Color.MintCream
    Public RowGrid As Color = Color.MintCream
    Public MainFont As Color = Color.Black
    Public WarningColor As Color = Color.Red
End Class
