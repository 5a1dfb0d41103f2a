''' <summary>
''' Labels of nodes and elements in letters (1 = A, 26 = Z, 27 = AA ...) and back, the checks on such
''' labels, unit labels appended to values and headings, and lines added to the report.
''' </summary>
Module AlphabetLabel

    Public Function ToLetters(ByVal n As Long) As String
        Dim s As String = ""
        Do While n > 0
            n -= 1
            s = Chr(Asc("A"c) + CInt(n Mod 26)) & s
            n \= 26
        Loop
        Return s
    End Function

    ''' <summary>The number of a label in letters or digits; 0 when the label is neither.</summary>
    Public Function ToNumber(ByVal text As String) As Long
        text = Trim(text)
        If IsNumericLabel(text) Then Return CLng(text)
        If Not IsAlphabetic(text) Then Return 0
        Dim n As Long = 0
        For Each c As Char In text.ToUpperInvariant()
            n = n * 26 + (Asc(c) - Asc("A"c) + 1)
        Next
        Return n
    End Function

    Public Function IsAlphabetic(ByVal text As String) As Boolean
        Return Not String.IsNullOrEmpty(text) AndAlso text.All(Function(c) (c >= "A"c AndAlso c <= "Z"c) OrElse (c >= "a"c AndAlso c <= "z"c))
    End Function

    Public Function IsNumericLabel(ByVal text As String) As Boolean
        Return Not String.IsNullOrEmpty(text) AndAlso text.All(Function(c) Char.IsDigit(c))
    End Function

    ''' <summary>True for a label made only of letters or only of digits.</summary>
    Public Function IsValidLabel(ByVal text As String) As Boolean
        Return IsAlphabetic(text) OrElse IsNumericLabel(text)
    End Function

    ''' <summary>The unit after a value: a space and the unit, or nothing when there is no unit.</summary>
    Public Function GetUnitLabel(ByVal unitName As String) As String
        If String.IsNullOrEmpty(unitName) Then Return ""
        Return " " & unitName
    End Function

    ''' <summary>The unit after a heading, in brackets, or nothing when there is no unit.</summary>
    Public Function UnitSuffix(ByVal unitName As String) As String
        If String.IsNullOrEmpty(unitName) Then Return ""
        Return " [" & unitName & "]"
    End Function

    ''' <summary>Appends text to the report in the given font, colours and alignment, on a new line when newLine is set.</summary>
    Public Sub AddTextToRichTextBox(ByVal rtb As RichTextBox, ByVal text As String, ByVal font As Font, ByVal fore As Color, ByVal back As Color, ByVal align As HorizontalAlignment, ByVal newLine As Boolean)
        rtb.SelectionStart = rtb.TextLength
        rtb.SelectionLength = 0
        rtb.SelectionFont = font
        rtb.SelectionColor = fore
        rtb.SelectionBackColor = back
        rtb.SelectionAlignment = align
        rtb.AppendText(If(newLine, vbLf & text, text))
    End Sub

End Module
