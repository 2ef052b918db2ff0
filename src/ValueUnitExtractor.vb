Imports System.Text.RegularExpressions

''' <summary>
''' Utility class to extract numeric values and units from formatted strings.
''' Works with any unit (°C, °F, K, %, %RH, psi, etc.)
''' </summary>
Public Class ValueUnitExtractor

    ''' <summary>
    ''' Extracts the numeric value from a formatted string.
    ''' Preserves a leading minus sign if present.
    ''' Examples:
    '''   "72.6°C" -> "72.6"
    '''   "-5.5°F" -> "-5.5"
    '''   "100%" -> "100"
    ''' </summary>
    Public Shared Function GetValue(ByVal formattedValue As String) As String
        ' Delegates to Extract. Input with no leading number comes back whole as the value.
        Return Extract(formattedValue).NumericValue
    End Function

    ''' <summary>
    ''' Extracts the unit from a formatted string.
    ''' Examples:
    '''   "72.6°C" -> "°C"
    '''   "100%" -> "%"
    ''' </summary>
    Public Shared Function GetUnit(ByVal formattedValue As String) As String
        ' Delegates to Extract, so it gives an empty unit for empty, null or non-numeric
        ' input.
        Return Extract(formattedValue).Unit
    End Function

    ''' <summary>
    ''' Main extraction method that returns both value and unit.
    ''' </summary>
    Public Shared Function Extract(ByVal formattedValue As String) As ValueUnitPair
        ' Handle null or empty input
        If String.IsNullOrEmpty(formattedValue) Then
            ' Null and empty input both give an empty value and unit rather than an exception.
            Return New ValueUnitPair With {.NumericValue = "", .Unit = ""}
        End If

        ' Trim but preserve internal spaces
        Dim trimmed = formattedValue.Trim()

        ' Pattern: Match number at the start (with optional - sign)
        ' This regex captures:
        '   - Optional - sign
        '   - One or more digits
        '   - Optional decimal point and more digits
        ' Everything after the number is the unit
        Dim pattern = "^(-?\d+\.?\d*)"
        ' The pattern is anchored at the start and needs a digit before any decimal point. So
        ' ".5" or "+5" do not match and come back whole as the value. A trailing point is
        ' kept, so "5.°C" gives "5.". Anything after the digits is unit, so "1e5" gives value
        ' "1" and unit "e5".
        Dim match = Regex.Match(trimmed, pattern)

        ' On a match the value is the captured text and the unit is the rest, trimmed. "100.0
        ' %" gives "100.0" and "%". Otherwise, as with "Running", the whole trimmed text is
        ' the value and the unit is empty.
        If match.Success Then
            Dim numericPart = match.Groups(1).Value
            ' The match starts at index 0, so the captured length is the offset where the unit
            ' begins.
            Dim unitPart = trimmed.Substring(numericPart.Length).Trim()

            Return New ValueUnitPair With {
            .NumericValue = numericPart,
            .Unit = unitPart
        }
        Else
            ' No numeric value found, return the whole string as the "value"
            ' This handles cases like "Running"
            Return New ValueUnitPair With {
            .NumericValue = trimmed,
            .Unit = ""
        }
        End If
    End Function

    ''' <summary>
    ''' Diagnostic method to test the extraction with various formats.
    ''' </summary>
    Public Shared Function TestExtractor() As String
        ' Runs a fixed set of inputs, including the empty string and a non-numeric word,
        ' through Extract. It only reports the results as text, with no pass or fail check.
        Dim testCases = {
            "72.6°C",
            "71.9°C",
            "100.0 %",
            "25.0%RH",
            "0.0 %",
            "-5.5°F",
            "1234.56psi",
            "Running",
            "123",
            ""
        }

        Dim result As New System.Text.StringBuilder()
        result.AppendLine("=== Value/Unit Extractor Tests ===")
        result.AppendLine("")

        For Each testInput In testCases
            Dim extractionResult = Extract(testInput)
            result.AppendLine($"Input: '{testInput}'")
            result.AppendLine($"  Value: '{extractionResult.NumericValue}'")
            result.AppendLine($"  Unit:  '{extractionResult.Unit}'")
            result.AppendLine("")
        Next

        Return result.ToString()
    End Function
End Class

''' <summary>
''' Holds the extracted numeric value and unit as separate properties.
''' </summary>
Public Class ValueUnitPair
    ''' <summary>
    ''' Holds the number exactly as matched, as text, with no numeric conversion.
    ''' </summary>
    Public Property NumericValue As String
    Public Property Unit As String

    ''' <summary>
    ''' Recombines the value and unit into a formatted string.
    ''' Useful for verification or display purposes.
    ''' </summary>
    Public Function ToFormattedString() As String
        ' Joins value and unit with no space between them. So "100.0 %" rebuilds as "100.0%",
        ' not as the original text.
        If String.IsNullOrEmpty(Unit) Then
            Return NumericValue
        Else
            Return NumericValue & Unit
        End If
    End Function

    Public Overrides Function ToString() As String
        ' Quoted form for diagnostics, so empty parts stay visible as ''.
        Return $"Value='{NumericValue}', Unit='{Unit}'"
    End Function
End Class
