''' <summary>
''' Holds program-wide state: the settings path, the shared AppSettings that startup may replace and
''' shutdown saves, the semicolon-separated image patterns PictureList splits, and a helper that
''' adjusts a text color against a background.
''' </summary>
Module mdlMain
    Public SettingsFile As String
    Public clsSettings As New AppSettings
    Public Const SearchList = "*.jpg;*.jpeg;*.png;*.gif;*.bmp;*.tif;*.tiff"
    Public ListWindow As frmList
    Public Function clr_chk(oBack As Color, oFore As Color) As Color
        ' Weighted brightness, 0 to 255; a difference under 125, or a luminance contrast ratio
        ' under 5 below, inverts the text color.
        Dim BackgroundBrightness As Single = CSng(oBack.R * 299 + oBack.G * 587 + oBack.B * 114) / 1000.0F
        Dim ForegroundBrightness As Single = CSng(oFore.R * 299 + oFore.G * 587 + oFore.B * 114) / 1000.0F
        Dim brightnessDifference As Single = Math.Abs(BackgroundBrightness - ForegroundBrightness)
        Dim backgroundLuminance As Single, foregroundLuminance As Single
        If brightnessDifference < 125.0F Then
            ' XOR with &HFFFFFF flips red, green and blue but keeps alpha: white text on
            ' (200,200,200), a difference of 55, becomes black.
            Return Color.FromArgb(oFore.ToArgb() Xor &HFFFFFF)
        End If
        backgroundLuminance = CSng((Math.Pow(oBack.R / 255.0, 2.2) * 0.2126 + Math.Pow(oBack.G / 255.0, 2.2) * 0.7152 + Math.Pow(oBack.B / 255.0, 2.2) * 0.0722))
        foregroundLuminance = CSng((Math.Pow(oFore.R / 255.0, 2.2) * 0.2126 + Math.Pow(oFore.G / 255.0, 2.2) * 0.7152 + Math.Pow(oFore.B / 255.0, 2.2) * 0.0722))
        If backgroundLuminance < foregroundLuminance Then
            Dim temp = backgroundLuminance
            backgroundLuminance = foregroundLuminance
            foregroundLuminance = temp
        End If

        Dim colorContrastRatio = (backgroundLuminance + 0.05) / (foregroundLuminance + 0.05)

        If colorContrastRatio < 5.0 Then
            Return Color.FromArgb(oFore.ToArgb() Xor &HFFFFFF)
        End If

        Return oFore
    End Function
End Module
