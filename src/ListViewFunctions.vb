' Supplies the CSS property names used for editing and, for each one, either its fixed set of
' choices or the kind of input control to edit it with. ControlSelection reads CSSValuesSelection
' for the properties with fixed choices and loads them into Form1's ComboBox1. For lengths it
' fills Form1's DomainUpDown1 with 0 to 99 in the current unit. Colors get Form1's TextBox1. These
' three controls are shared and refilled on each call, so the items from an earlier call are lost
' once another property is selected.
Imports System.Text.RegularExpressions

Friend Module ListViewFunctions
    ''' <summary>
    ''' The names are uppercase and must match the Case labels below exactly. A name added here
    ''' without a case in both functions gets one empty string as its choices, and Nothing as its
    ''' control.
    ''' </summary>
    Public Function CSSProperties() As Array
        Dim Properties As Array = New String() {"ALIGN", "BACKGROUND-COLOR", "BORDER", "BORDER-COLOR", "BORDER-STYLE", "BORDER-WIDTH", "CLEAR", _
                                                "COLOR", "DISPLAY", "FLOAT", "FONT-FAMILY", "FONT-SIZE", "FONT-STYLE", "FONT-WEIGHT", "HEIGHT", "LINE-HEIGHT", _
                                                "LIST-STYLE-TYPE", "MARGIN-BOTTOM", "MARGIN-LEFT", "MARGIN-RIGHT", "MARGIN-TOP", "OEB-COLUMN-NUMBER", _
                                                "PAGE-BREAK-BEFORE", "PAGE-BREAK-INSIDE", "TEXT-ALIGN", "TEXT-DECORATION", "TEXT-INDENT", "WIDTH"}
        Return Properties
    End Function


    ''' <summary>
    ''' Only CSSProperty decides the result; CSSValue is never read. The match is case-sensitive, so
    ''' "color" falls to Case Else.
    ''' </summary>
    Public Function CSSValuesSelection(ByVal CSSProperty As String, Optional ByVal CSSValue As String = "") As Array
        Select Case CSSProperty
            Case "ALIGN"
                Dim AlignValues As Array = New String() {"top", "middle", "bottom"}
                Return AlignValues

            Case "BACKGROUND-COLOR"
                ' A single empty string, not an empty array, marks a property with no fixed
                ' choices. ControlSelection gives these a text box or a number list and does not
                ' read this array.
                Dim BackGroundColor As Array = New String() {""}
                Return BackGroundColor

            Case "BORDER"
                Dim BorderValues As Array = New String() {"none", "solid"}
                Return BorderValues

            Case "BORDER-COLOR"
                Dim BorderColor As Array = New String() {""}
                Return BorderColor

            Case "BORDER-STYLE"
                Dim BorderStyleValues As Array = New String() {"dotted", "dashed", "double", "groove", "ridge", "inset", "outset"}
                Return BorderStyleValues

            Case "BORDER-WIDTH"
                Dim BorderWidthValues As Array = New String() {"thin", "medium", "thick"}
                Return BorderWidthValues

            Case "CLEAR"
                Dim ClearValues As Array = New String() {"none", "left", "right", "both"}
                Return ClearValues

            Case "COLOR"
                Dim ColorValues As Array = New String() {""}
                Return ColorValues

            Case "DISPLAY"
                Dim DisplayValues As Array = New String() {"block", "inline", "list-item", "oeb-page-head", "oeb-page-foot", "none"}
                Return DisplayValues

            Case "FLOAT"
                Dim FloatValues As Array = New String() {"left", "right", "none"}
                Return FloatValues

            Case "FONT-FAMILY"
                Dim FontFamilyValues As Array = New String() {"serif", "sans-serif", "monospace"}
                Return FontFamilyValues

            Case "FONT-SIZE"
                Dim FontSizeValues As Array = New String() {"xx-small", "x-small", "small", "medium", "large", "x-large", "xx-large", "smaller", "larger"}
                Return FontSizeValues

            Case "FONT-STYLE"
                Dim FontStyleValues As Array = New String() {"normal", "italic"}
                Return FontStyleValues

            Case "FONT-WEIGHT"
                Dim FontWeightValues As Array = New String() {"normal", "bold"}
                Return FontWeightValues

            Case "HEIGHT"
                Dim HeightValues As Array = New String() {""}
                Return HeightValues

            Case "LINE-HEIGHT"
                Dim LineHeightValues As Array = New String() {""}
                Return LineHeightValues

            Case "LIST-STYLE-TYPE"
                Dim ListStyleTypeValues As Array = New String() {"decimal", "lower-roman", "upper-roman", "lower-alpha", "upper-alpha"}
                Return ListStyleTypeValues

            Case "MARGIN-BOTTOM"
                Dim MarginBottomValues As Array = New String() {""}
                Return MarginBottomValues

            Case "MARGIN-LEFT"
                Dim MarginLeftValues As Array = New String() {""}
                Return MarginLeftValues

            Case "MARGIN-RIGHT"
                Dim MarginRightValues As Array = New String() {""}
                Return MarginRightValues

            Case "MARGIN-TOP"
                Dim MarginTopValues As Array = New String() {""}
                Return MarginTopValues

            Case "OEB-COLUMN-NUMBER"
                ' Only "auto" and "1" are offered for this property.
                Dim OebColumnNumberValues As Array = New String() {"auto", "1"}
                Return OebColumnNumberValues

            Case "PAGE-BREAK-BEFORE"
                Dim PageBreakBeforeValues As Array = New String() {"auto", "always", "left", "right"}
                Return PageBreakBeforeValues

            Case "PAGE-BREAK-INSIDE"
                Dim PageBreakInsideValues As Array = New String() {"auto", "avoid"}
                Return PageBreakInsideValues

            Case "TEXT-ALIGN"
                Dim TextAlignValues As Array = New String() {"left", "right", "center", "justify"}
                Return TextAlignValues

            Case "TEXT-DECORATION"
                Dim TextDecorationValues As Array = New String() {"none", "underline", "line-through"}
                Return TextDecorationValues

            Case "TEXT-INDENT"
                Dim TextIndentValues As Array = New String() {""}
                Return TextIndentValues

            Case "WIDTH"
                Dim WidthValues As Array = New String() {""}
                Return WidthValues
            ' Unknown names get the same one-empty-string array as the free-valued properties.
            Case Else
                Dim DefaultValues As Array = New String() {""}
                Return DefaultValues
        End Select
    End Function

    'Function to Set a Control in SubItem
    Public Function ControlSelection(ByVal ActualCSSProperty As String, ByVal ActualCSSValue As String) As Object
        ' The returned object is one of Form1's own controls, not a new one. Calling again for
        ' another property changes the control returned earlier.
        Dim CSSArray As Array
        Select Case ActualCSSProperty
            Case "ALIGN", "BORDER", "BORDER-STYLE", "BORDER-WIDTH", "CLEAR", "DISPLAY", "FLOAT",
                 "FONT-FAMILY", "FONT-SIZE", "FONT-STYLE", "FONT-WEIGHT", "LIST-STYLE-TYPE", "OEB-COLUMN-NUMBER", "PAGE-BREAK-BEFORE", "PAGE-BREAK-INSIDE", _
                 "TEXT-ALIGN", "TEXT-DECORATION"
                ' Clearing first keeps choices from the previous property out. For "BORDER" the
                ' list ends as "none", "solid". ActualCSSValue is not used here, so no item is
                ' preselected to match the current value.
                Form1.ComboBox1.Items.Clear()
                CSSArray = CSSValuesSelection(ActualCSSProperty)
                For Each Item As String In CSSArray
                    Form1.ComboBox1.Items.Add(Item)
                Next
                Return Form1.ComboBox1
            Case "HEIGHT", "LINE-HEIGHT", "MARGIN-BOTTOM", "MARGIN-LEFT", "MARGIN-RIGHT", "MARGIN-TOP", "TEXT-INDENT", "WIDTH"
                ' Mono keeps the selected index through Clear and moves it on with each Add, out of
                ' the list, so the selection is dropped first.
                Form1.DomainUpDown1.SelectedIndex = -1
                Form1.DomainUpDown1.Items.Clear()
                ' Number is a whole number that only a unit follows, and Measure the unit after a
                ' digit. For "12px", Number(0) is "12" and Measure(0) is "px"; "auto" has neither.
                Dim Number As MatchCollection = System.Text.RegularExpressions.Regex.Matches(ActualCSSValue, "^\d+(?=[a-zA-Z%]*$)", System.Text.RegularExpressions.RegexOptions.None)
                Dim Measure As MatchCollection = System.Text.RegularExpressions.Regex.Matches(ActualCSSValue, "(?<=\d)[a-zA-Z%]+$", System.Text.RegularExpressions.RegexOptions.None)
                ' The unit is taken from the current value and added to all 100 items. "1.5em"
                ' gives no Number, because the dot breaks the whole-number pattern, but Measure is
                ' "em". So the list runs "0em" to "99em" with nothing selected. "auto" gives plain
                ' "0" to "99".
                For i As Integer = 0 To 99
                    Form1.DomainUpDown1.Items.Add(i.ToString & If(Measure.Count = 0, "", Measure(0).ToString))
                Next
                ' The item index equals the number, so only a number in 0 to 99 is selected; "12px"
                ' selects item 12, which is "12px".
                If Number.Count <> 0 AndAlso Val(Number(0).ToString) < 100 Then Form1.DomainUpDown1.SelectedIndex = CInt(Val(Number(0).ToString))
                Return Form1.DomainUpDown1
            ' Colors are free text. TextBox1 is returned without its text being set here.
            Case ("BACKGROUND-COLOR"), ("BORDER-COLOR"), ("COLOR")
                Return Form1.TextBox1
            ' Any property not named in these cases gets no control.
            Case Else
                Return Nothing
        End Select
    End Function
End Module
