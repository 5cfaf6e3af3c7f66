''' <summary>
''' Fills the three shared color tables in Module1 with twelve preset themes. For each index from 1
''' to 12, fbc holds the screen background, ctlbc the button background and ctlfc the button text.
''' Max_body_color is then set to 12, the number of themes. The tables must be filled before any
''' code reads them. They are untyped arrays, so each entry holds a System.Drawing.Color.
''' </summary>
Module color_set
    Public Function screen_color_set()
        Dim xx As Integer
        xx = 1
        ' Theme 1 takes its colors from the Windows system colors, so it follows the user's color
        ' scheme. Every other theme uses fixed colors.
        fbc(xx) = System.Drawing.SystemColors.Control                '画面背景
        ctlbc(xx) = System.Drawing.SystemColors.Desktop              'ボタン背景
        ctlfc(xx) = System.Drawing.SystemColors.HighlightText        'ボタン文字

        xx = 2
        fbc(xx) = System.Drawing.Color.Black
        ' FromArgb with three arguments gives an opaque color. Here &H40 for red, green and blue
        ' is 64 each, a dark gray.
        ctlbc(xx) = System.Drawing.Color.FromArgb(&H40, &H40, &H40)  'ボタン背景 'BtnText
        ctlfc(xx) = System.Drawing.SystemColors.HighlightText        'ボタン文字

        xx = 3
        fbc(xx) = System.Drawing.Color.Crimson
        ctlbc(xx) = System.Drawing.Color.FromArgb(&HFF, &HC0, &HC0)  'ボタン背景
        ctlfc(xx) = System.Drawing.SystemColors.ControlText          'ボタン文字

        xx = 4
        fbc(xx) = System.Drawing.Color.DarkGreen
        ctlbc(xx) = System.Drawing.Color.OliveDrab    'ボタン背景
        ctlfc(xx) = System.Drawing.SystemColors.HighlightText        'ボタン文字

        xx = 5
        fbc(xx) = System.Drawing.Color.DarkSlateGray
        ctlbc(xx) = System.Drawing.Color.Silver
        ctlfc(xx) = System.Drawing.SystemColors.ControlText


        xx = 6
        fbc(xx) = System.Drawing.Color.DarkMagenta
        ctlbc(xx) = System.Drawing.Color.DarkViolet
        ctlfc(xx) = System.Drawing.SystemColors.HighlightText

        xx = 7
        fbc(xx) = System.Drawing.Color.LightSkyBlue
        ctlbc(xx) = System.Drawing.Color.DodgerBlue
        ctlfc(xx) = System.Drawing.SystemColors.HighlightText

        xx = 8
        fbc(xx) = System.Drawing.Color.Navy
        ctlbc(xx) = System.Drawing.Color.MediumTurquoise
        ctlfc(xx) = System.Drawing.SystemColors.ControlText

        xx = 9
        fbc(xx) = System.Drawing.Color.RosyBrown
        ctlbc(xx) = System.Drawing.Color.Pink
        ctlfc(xx) = System.Drawing.SystemColors.ControlText

        xx = 10
        fbc(xx) = System.Drawing.Color.RoyalBlue
        ctlbc(xx) = System.Drawing.Color.Tomato
        ctlfc(xx) = System.Drawing.SystemColors.HighlightText

        xx = 11
        fbc(xx) = System.Drawing.Color.Teal
        ctlbc(xx) = System.Drawing.Color.SteelBlue
        ctlfc(xx) = System.Drawing.SystemColors.HighlightText

        xx = 12
        fbc(xx) = System.Drawing.Color.LightGray
        ctlbc(xx) = System.Drawing.Color.WhiteSmoke
        ctlfc(xx) = System.Drawing.SystemColors.ControlText


        ' This must equal the highest index filled above. Adding a theme means adding another xx
        ' block and raising this count. The tables can hold indices up to 100.
        Max_body_color = 12
    End Function

End Module
