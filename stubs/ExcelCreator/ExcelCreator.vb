' Stands in for the vendor Excel writer library AdvanceSoftware.ExcelCreator (its enumerations);
' the workbook class is in XlsCreator.vb. Written from the callers in src/, not from the vendor's code.
'
' Value scheme (worked out from the numbers the callers pass):
'   xlColor          = &H70000000 + Excel palette index (8 black, 9 white, 10 red, 22 gray 25%, ...;
'                      src/ passes 1879048200 = black and 1879048202 = red as plain numbers).
'   BorderStyle      = Excel line style code * &H1000000 (1 thin, 6 double, 7 hair; src/ passes
'                      &H1000000 and &H6000000).
'   HorizontalAlignment = horizontal code (1 left, 2 center, 3 right, 6 center across selection)
'                      + 10 * vertical code (1 top, 2 center, 3 bottom) for the combined names and
'                      for the 22 that src/ passes for "centred both ways".
'   VerticalAlignment = 1 top, 2 center, 3 bottom, 4 justify, 5 distributed (src/ passes 2).
Namespace AdvanceSoftware.ExcelCreator

    Public Enum xlColor As Integer
        Black = &H70000008
        White = &H70000009
        DarkBlue = &H70000012
        Gray25 = &H70000016
        LightGray = &H70000016
        LightTurquoise = &H70000029
        xlBlack = &H70000008
        xlGray25 = &H70000016
    End Enum

    Public Enum BorderStyle As Integer
        Thin = &H1000000
        Continuous = &H1000000
        Solid = &H1000000
        xlThin = &H1000000
        Hair = &H7000000
    End Enum

    ''' <summary>Which lines Attr.Box draws: the outline, the inner lattice, or both.</summary>
    Public Enum BoxType As Integer
        Box = 0
        OutSide = 0
        Thin = 0
        Ltc = 1
        All = 2
        xlDataBox = 2
    End Enum

    Public Enum HorizontalAlignment As Integer
        Left = 1
        Center = 2
        Right = 3
        RightAligned = 3
        CenterAcrossSelection = 6
        GeneralCenterAcrossSelection = 6
        xlCenter = 2
        xlRight = 3
        LeftCenter = 21
        CenterLeft = 21
    End Enum

    Public Enum VerticalAlignment As Integer
        Top = 1
        Center = 2
        Bottom = 3
        Distributed = 5
    End Enum

    ''' <summary>Bold and italic combine as flags.</summary>
    Public Enum FontStyle As Integer
        Bold = 1
        xlItalic = 2
    End Enum

    ''' <summary>Text direction. src/ writes 101 for RotateCCW in one place and the name in its twin.</summary>
    Public Enum Orientation As Integer
        Vertical = 100
        RotateCCW = 101
    End Enum

End Namespace

Namespace AdvanceSoftware.ExcelCreator.Xls

    ''' <summary>Same codes as HorizontalAlignment.</summary>
    Public Enum XlHAlign As Integer
        xlHCenter = 2
    End Enum

    ''' <summary>Same codes as VerticalAlignment.</summary>
    Public Enum XlVAlign As Integer
        xlVMiddle = 2
    End Enum

End Namespace
