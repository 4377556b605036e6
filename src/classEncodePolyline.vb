' Turns a list of latitude/longitude points into a compact printable string. EncodeLatLong rounds
' each coordinate times 100000 and has gEncode write its difference from the previous point.
' gEncode folds the sign into the low bit and emits five-bit groups, lowest first, each offset by
' 63. encodeSignedNumber and encodeNumber do the same with Integer bit operations.
Imports System.Collections.Generic
Imports System.Text

Public Class ClassEncodePolyline

    Function gEncode(ByVal x)
        Dim neg As Double
        Dim strencode As String

        Dim maxval As Double = 2 ^ 32
        ' True converts to -1, so neg is nonzero only for negative input; the next steps turn -3
        ' into 5 (3, 2^32-3, 2^33-6, 5), while positives just double.
        neg = x < 0
        If neg <> 0 Then x = -x
        If neg <> 0 Then x = maxval - x
        x = x * 2
        If neg <> 0 Then x = maxval * 2 - 1 - x

        strencode = ""
        ' Zero still takes one character.
        Do
            Dim bin As Double = x Mod 32
            x = Int(x / 32)
            ' Adding 32 marks that more groups follow; e.g. 40 writes 8+32+63 ('g') then 1+63
            ' ('@').
            If x > 0 Then bin = bin + 32
            bin = bin + 63
            strencode = strencode & Chr(bin)
        Loop While x > 0
        gEncode = strencode
    End Function

    Function EncodeLatLong(ByVal points As List(Of Location2)) As String
        Dim long_previus As Long = 0
        Dim lat_previus As Long = 0
        Dim long_point As Long
        Dim lat_point As Long
        Dim num_points As Long
        Dim strencode As New StringBuilder
        Dim i As Integer

        num_points = points.Count

        i = 0
        While i < num_points
            lat_point = CLng(points.Item(i).Lat * 100000)
            long_point = CLng(points.Item(i).Lon * 100000)

            ' The first point is measured from 0, so it is written in full.
            strencode.Append(gEncode(lat_point - lat_previus))
            strencode.Append(gEncode(long_point - long_previus))

            lat_previus = lat_point
            long_previus = long_point
            i = i + 1
        End While

        Return strencode.ToString()

    End Function

    Private Shared Function encodeSignedNumber(ByVal num As Integer) As String
        Dim sgn_num As Integer = num << 1

        If num < 0 Then
            ' Inverting the shifted value gives the same odd code as gEncode: -3 becomes -6, then
            ' 5.
            sgn_num = Not sgn_num
        End If

        Return encodeNumber(sgn_num)
    End Function

    Private Shared Function encodeNumber(ByVal num As Integer) As String
        Dim encodeString As New StringBuilder
        Dim offset As Object = 63

        While num >= &H20
            encodeString.Append(CChar((&H20 Or (num And &H1F)) + offset))
            num = num >> 5
        End While

        encodeString.Append(CChar(num + offset))

        Return encodeString.ToString()
    End Function

End Class

Public Class Location2
    Public Lat As Double
    Public Lon As Double
End Class

''' <summary>The points that ClassEncodePolyline.EncodeLatLong encodes.</summary>
Public Class LatLon2
    Inherits List(Of Location2)
End Class
