''' <summary>
''' Fills three parallel color tables, fbc, ctlbc and ctlfc, with twelve schemes at indices 1 to 12
''' and records the top index in max_body_color. One index picks one entry from each table, and the
''' tables stay empty until screen_color_set runs, so it must be called before any code reads them.
''' </summary>
Public Module color_set

    ''' <summary>
    ''' Declared without a return type and never assigns one, so the caller gets Nothing; the work
    ''' is only the writes to the shared tables. Index 0 is left unset.
    ''' </summary>
    Function screen_color_set()
        ' Scheme 1 uses system colors, so it follows the Windows theme instead of fixed values.
        fbc(1) = System.Drawing.SystemColors.Control
        ctlbc(1) = System.Drawing.SystemColors.Desktop
        ' ctlfc only ever holds SystemColors.HighlightText or SystemColors.ControlText.
        ctlfc(1) = System.Drawing.SystemColors.HighlightText
        fbc(2) = System.Drawing.Color.Black
        ctlbc(2) = System.Drawing.Color.FromArgb(64, 64, 64)
        ctlfc(2) = System.Drawing.SystemColors.HighlightText
        fbc(3) = System.Drawing.Color.Crimson
        ctlbc(3) = System.Drawing.Color.FromArgb(255, 192, 192)
        ctlfc(3) = System.Drawing.SystemColors.ControlText
        fbc(4) = System.Drawing.Color.DarkGreen
        ctlbc(4) = System.Drawing.Color.OliveDrab
        ctlfc(4) = System.Drawing.SystemColors.HighlightText
        fbc(5) = System.Drawing.Color.DarkSlateGray
        ctlbc(5) = System.Drawing.Color.Silver
        ctlfc(5) = System.Drawing.SystemColors.ControlText
        fbc(6) = System.Drawing.Color.DarkMagenta
        ctlbc(6) = System.Drawing.Color.DarkViolet
        ctlfc(6) = System.Drawing.SystemColors.HighlightText
        fbc(7) = System.Drawing.Color.LightSkyBlue
        ctlbc(7) = System.Drawing.Color.DodgerBlue
        ctlfc(7) = System.Drawing.SystemColors.HighlightText
        fbc(8) = System.Drawing.Color.Navy
        ctlbc(8) = System.Drawing.Color.MediumTurquoise
        ctlfc(8) = System.Drawing.SystemColors.ControlText
        fbc(9) = System.Drawing.Color.RosyBrown
        ctlbc(9) = System.Drawing.Color.Pink
        ctlfc(9) = System.Drawing.SystemColors.ControlText
        fbc(10) = System.Drawing.Color.RoyalBlue
        ctlbc(10) = System.Drawing.Color.Tomato
        ctlfc(10) = System.Drawing.SystemColors.HighlightText
        fbc(11) = System.Drawing.Color.Teal
        ctlbc(11) = System.Drawing.Color.SteelBlue
        ctlfc(11) = System.Drawing.SystemColors.HighlightText
        fbc(12) = System.Drawing.Color.LightGray
        ctlbc(12) = System.Drawing.Color.WhiteSmoke
        ctlfc(12) = System.Drawing.SystemColors.ControlText
        ' This must equal the highest index written above. A new scheme 13 needs all three table
        ' entries set and this raised to 13.
        max_body_color = 12

    End Function
End Module
