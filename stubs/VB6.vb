' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility), which can't be
' had here: only the twips/pixels conversions and FontChangeBold that the project calls.
Namespace Microsoft.VisualBasic.Compatibility

    Public Module VB6

        ' 1440 twips make an inch; the screen's dots per inch come from a Graphics of the screen.
        Private Function ScreenDpi(horizontal As Boolean) As Double
            Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
                Return If(horizontal, g.DpiX, g.DpiY)
            End Using
        End Function

        Public Function TwipsToPixelsX(twips As Double) As Double
            Return twips * ScreenDpi(True) / 1440
        End Function

        Public Function TwipsToPixelsY(twips As Double) As Double
            Return twips * ScreenDpi(False) / 1440
        End Function

        Public Function PixelsToTwipsX(pixels As Double) As Double
            Return pixels * 1440 / ScreenDpi(True)
        End Function

        Public Function PixelsToTwipsY(pixels As Double) As Double
            Return pixels * 1440 / ScreenDpi(False)
        End Function

        ' A copy of the font with Bold switched on or off, the other styles kept.
        Public Function FontChangeBold(font As Font, bold As Boolean) As Font
            Dim style As FontStyle = If(bold, font.Style Or FontStyle.Bold, font.Style And Not FontStyle.Bold)
            Return New Font(font, style)
        End Function

    End Module

End Namespace
