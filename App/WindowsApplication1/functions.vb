Namespace WindowsApplication1
Module functions
    Const pi = Math.PI

    ''' <summary>
    ''' Calculate the distance between two points
    ''' </summary>
    ''' <param name="lat1">Latitude of point 1</param>
    ''' <param name="lon1">Longitude of point 1</param>
    ''' <param name="lat2">Latitude of point 2</param>
    ''' <param name="lon2">Longitude of point 2</param>
    ''' <returns>Distance between points in miles</returns>
    ''' <remarks>Uses spherical geometry.</remarks>
    Public Function distance(ByVal lat1, ByVal lon1, ByVal lat2, ByVal lon2) As Double
        Dim theta As Double
        Dim dist As Double
        ' The order of the longitudes does not matter, because the cosine of theta is the same for
        ' either sign.
        theta = lon1 - lon2
        ' Spherical law of cosines: this is the cosine of the central angle between the two
        ' points. Rounding can leave it just above 1 for identical or very close points, where
        ' Acos has no value, so it is held at 1.
        dist = Math.Sin(deg2rad(lat1)) * Math.Sin(deg2rad(lat2)) + Math.Cos(deg2rad(lat1)) * Math.Cos(deg2rad(lat2)) * Math.Cos(deg2rad(theta))
        dist = Math.Acos(Math.Min(dist, 1))
        dist = rad2deg(dist)
        ' Each degree of arc is 60 nautical miles, and 1.1515 turns that into statute miles, so
        ' one degree gives 69.090. Format rounds to three decimals as text, which is converted
        ' back to a Double.
        Return Format(dist * 60 * 1.1515, "#0.000")

    End Function

    ''' <summary>
    ''' Convert degrees to radians
    ''' </summary>
    ''' <param name="Deg">Number of degrees</param>
    ''' <returns>Radians as a double</returns>
    Public Function deg2rad(ByVal Deg) As Object
        Return CDbl(Deg * pi / 180)
    End Function

    ''' <summary>
    ''' Convert radians to degrees
    ''' </summary>
    ''' <param name="Rad">Radians</param>
    ''' <returns>Degrees as a double</returns>
    Public Function rad2deg(ByVal Rad) As Object
        Return CDbl(Rad * 180 / pi)
    End Function

    ''' <summary>
    ''' Determines if only numeric input are accepted.
    ''' </summary>
    ''' <param name="eChar">Input Character</param>
    ''' <returns>False - if character is valid, True - if character is invalid</returns>
    Function NumericOnly(ByVal eChar As Char) As Boolean
        Dim Accepted As String
        Accepted = "0123456789" ' Set of allowed character
        ' Code Modified from Original to support history of backspaces.
        If Accepted.IndexOf(eChar) > -1 OrElse eChar = vbBack Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Determines if only alphabetic input are accepted.
    ''' </summary>
    ''' <param name="eChar">Input Character</param>
    ''' <returns>False - if character is valid, True - if character is invalid</returns>
    Public Function LettersOnly(ByVal eChar As Char) As Boolean
        Dim Accepted As String

        ' Set of allowed character
        Accepted = "abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ "
        ' Code Modified from Original to support history of backspaces.
        If Accepted.IndexOf(eChar) > -1 OrElse eChar = vbBack Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Names the first empty box, whose Tag holds its name, to the user.
    ''' </summary>
    ''' <returns>True if every box holds text</returns>
    Function BoxesFilled(ByVal ParamArray boxes() As TextBox) As Boolean
        For Each box As TextBox In boxes
            If box.Text.Trim() = "" Then
                MessageBox.Show("Please enter your " & box.Tag & ".")
                box.Focus()
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Escapes a value for a DataColumn LIKE expression. *, %, [ and ] are bracketed so they match
    ''' literally, and a quote is doubled so it cannot end the string literal. For example,
    ''' "O'Brien" becomes "O''Brien" and "50%" becomes "50[%]". Pasted text does not raise KeyPress,
    ''' so this still runs on input the key filters never saw.
    ''' </summary>
    Function FilterText(ByVal sValue As String) As String
        Dim sb As New System.Text.StringBuilder
        For Each ch As Char In sValue
            Select Case ch
                Case "*"c, "%"c, "["c, "]"c
                    sb.Append("[").Append(ch).Append("]")
                Case "'"c
                    sb.Append("''")
                Case Else
                    sb.Append(ch)
            End Select
        Next
        Return sb.ToString()
    End Function

End Module
End Namespace
