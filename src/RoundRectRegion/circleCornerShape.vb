' Builds System.Drawing Region objects shaped as rectangles with rounded or notched corners,
' mainly for assignment to a Windows Forms control's Region. There are three approaches: fixed
' pixel tables (the RCnRadius functions) that EditXY and ExChangeEach mirror into each corner and
' TheRCPoints joins into one polygon; 91-point trigonometric arcs from RCRgnP that RoundCornerRgn
' joins; and region arithmetic on squares, circles and strips. A string chooses which corners
' change: digits 5 top-left, 6 bottom-left, 7 bottom-right and 8 top-right for the polygon
' builders, and letters A to D for the same corners elsewhere, translated by
' controlEasyRoundRegion and ABCD5678. Point lists are untyped ArrayLists of boxed PointF, filled
' in outline order so each corner's run continues from the one before. Every member is Shared and
' keeps no state, and each call builds fresh lists and regions.
Imports System.Math
Imports System.Windows.Forms

Public Class circleCornerShape
    Inherits AIPGroup.AICodes

#Region "圆角化控件算法"
    ''' <summary>
    ''' Pads p with count Nothing entries so the table builders can assign by index. An ArrayList
    ''' indexer throws for any index at or past Count, so this padding must come before the first
    ''' re(i) assignment.
    ''' </summary>
    Public Shared Sub setlength(ByRef p As ArrayList, ByVal count As Integer)
        For i As Integer = 1 To count
            p.Add(Nothing)
        Next
    End Sub
    ''' <summary>
    ''' Each RCnRadius table holds n+1 points in a corner's own frame: X steps from 0 to n by one,
    ''' and Y starts at n and falls to 0. The first point therefore sits on the Y axis and the last
    ''' on the X axis. Every call returns a new list, so callers may edit it in place.
    ''' </summary>
    Public Shared Function RC2Radius() As ArrayList
        Dim re As New ArrayList
        setlength(re, 3)
        re(0) = New PointF(0, 2)
        re(1) = New PointF(1, 2)
        re(2) = New PointF(2, 0)
        Return re
    End Function
    Public Shared Function RC4Radius() As ArrayList
        Dim re As New ArrayList
        setlength(re, 5)
        re(0) = New PointF(0, 4)
        re(1) = New PointF(1, 4)
        re(2) = New PointF(2, 3)
        re(3) = New PointF(3, 2)
        re(4) = New PointF(4, 0)
        Return re
    End Function
    Public Shared Function RC6Radius() As ArrayList
        Dim re As New ArrayList
        setlength(re, 7)
        re(0) = New PointF(0, 6)
        re(1) = New PointF(1, 6)
        re(2) = New PointF(2, 6)
        re(3) = New PointF(3, 5)
        re(4) = New PointF(4, 4)
        re(5) = New PointF(5, 3)
        re(6) = New PointF(6, 0)
        Return re
    End Function

    Public Shared Function RC8Radius() As ArrayList
        Dim re As New ArrayList
        setlength(re, 9)
        re(0) = New PointF(0, 8)
        re(1) = New PointF(1, 8)
        re(2) = New PointF(2, 8)
        re(3) = New PointF(3, 7)
        re(4) = New PointF(4, 7)
        re(5) = New PointF(5, 6)
        re(6) = New PointF(6, 5)
        re(7) = New PointF(7, 3)
        re(8) = New PointF(8, 0)
        Return re
    End Function
    Public Shared Function RC10Radius() As ArrayList
        Dim re As New ArrayList
        setlength(re, 11)
        re(0) = New PointF(0, 10)
        re(1) = New PointF(1, 10)
        re(2) = New PointF(2, 10)
        re(3) = New PointF(3, 10)
        re(4) = New PointF(4, 9)
        re(5) = New PointF(5, 9)
        re(6) = New PointF(6, 8)
        re(7) = New PointF(7, 7)
        re(8) = New PointF(8, 6)
        re(9) = New PointF(9, 4)
        re(10) = New PointF(10, 0)
        Return re
    End Function
    Public Shared Function RC12Radius() As ArrayList
        Dim re As New ArrayList
        setlength(re, 13)
        re(0) = New PointF(0, 12)
        re(1) = New PointF(1, 12)
        re(2) = New PointF(2, 12)
        re(3) = New PointF(3, 12)
        re(4) = New PointF(4, 11)
        re(5) = New PointF(5, 11)
        re(6) = New PointF(6, 10)
        re(7) = New PointF(7, 10)
        re(8) = New PointF(8, 9)
        re(9) = New PointF(9, 8)
        re(10) = New PointF(10, 6)
        re(11) = New PointF(11, 4)
        re(12) = New PointF(12, 0)
        Return re
    End Function
    Public Shared Function RC14Radius() As ArrayList
        Dim re As New ArrayList
        setlength(re, 15)
        re(0) = New PointF(0, 14)
        re(1) = New PointF(1, 14)
        re(2) = New PointF(2, 14)
        re(3) = New PointF(3, 14)
        re(4) = New PointF(4, 13)
        re(5) = New PointF(5, 13)
        re(6) = New PointF(6, 13)
        re(7) = New PointF(7, 12)
        re(8) = New PointF(8, 11)
        re(9) = New PointF(9, 11)
        re(10) = New PointF(10, 10)
        re(11) = New PointF(11, 8)
        re(12) = New PointF(12, 7)
        re(13) = New PointF(13, 4)
        re(14) = New PointF(14, 0)
        Return re
    End Function
    Public Shared Function RC16Radius() As ArrayList
        Dim re As New ArrayList
        setlength(re, 17)
        re(0) = New PointF(0, 16)
        re(1) = New PointF(1, 16)
        re(2) = New PointF(2, 16)
        re(3) = New PointF(3, 16)
        re(4) = New PointF(4, 15)
        re(5) = New PointF(5, 15)
        re(6) = New PointF(6, 15)
        re(7) = New PointF(7, 14)
        re(8) = New PointF(8, 14)
        re(9) = New PointF(9, 13)
        re(10) = New PointF(10, 12)
        re(11) = New PointF(11, 12)
        re(12) = New PointF(12, 10)
        re(13) = New PointF(13, 9)
        re(14) = New PointF(14, 7)
        re(15) = New PointF(15, 4)
        re(16) = New PointF(16, 0)
        Return re
    End Function
    Public Shared Function RC18Radius() As ArrayList
        Dim re As New ArrayList
        setlength(re, 19)
        re(0) = New PointF(0, 18)
        re(1) = New PointF(1, 18)
        re(2) = New PointF(2, 18)
        re(3) = New PointF(3, 18)
        re(4) = New PointF(4, 18)
        re(5) = New PointF(5, 17)
        re(6) = New PointF(6, 17)
        re(7) = New PointF(7, 17)
        re(8) = New PointF(8, 16)
        re(9) = New PointF(9, 16)
        re(10) = New PointF(10, 15)
        re(11) = New PointF(11, 14)
        re(12) = New PointF(12, 13)
        re(13) = New PointF(13, 12)
        re(14) = New PointF(14, 11)
        re(15) = New PointF(15, 10)
        re(16) = New PointF(16, 8)
        re(17) = New PointF(17, 5)
        re(18) = New PointF(18, 0)
        Return re
    End Function
    ''' <summary>
    ''' The odd radii keep the same layout as the even ones, running from (0,n) down to (n,0).
    ''' </summary>
    Public Shared Function RC3Radius() As ArrayList
        Dim re As New ArrayList
        setlength(re, 4)
        re(0) = New PointF(0, 3)
        re(1) = New PointF(1, 3)
        re(2) = New PointF(2, 2)
        re(3) = New PointF(3, 0)
        Return re
    End Function
    Public Shared Function RC5Radius() As ArrayList
        Dim re As New ArrayList
        setlength(re, 6)
        re(0) = New PointF(0, 5)
        re(1) = New PointF(1, 5)
        re(2) = New PointF(2, 5)
        re(3) = New PointF(3, 4)
        re(4) = New PointF(4, 3)
        re(5) = New PointF(5, 0)
        Return re
    End Function
    Public Shared Function RC7Radius() As ArrayList
        Dim re As New ArrayList
        setlength(re, 8)
        re(0) = New PointF(0, 7)
        re(1) = New PointF(1, 7)
        re(2) = New PointF(2, 7)
        re(3) = New PointF(3, 6)
        re(4) = New PointF(4, 6)
        re(5) = New PointF(5, 5)
        re(6) = New PointF(6, 3)
        re(7) = New PointF(7, 0)
        Return re
    End Function
    Public Shared Function RC9Radius() As ArrayList
        Dim re As New ArrayList
        setlength(re, 10)
        re(0) = New PointF(0, 9)
        re(1) = New PointF(1, 9)
        re(2) = New PointF(2, 9)
        re(3) = New PointF(3, 8)
        re(4) = New PointF(4, 8)
        re(5) = New PointF(5, 7)
        re(6) = New PointF(6, 7)
        re(7) = New PointF(7, 5)
        re(8) = New PointF(8, 3)
        re(9) = New PointF(9, 0)
        Return re
    End Function
    Public Shared Function RC11Radius() As ArrayList
        Dim re As New ArrayList
        setlength(re, 12)
        re(0) = New PointF(0, 11)
        re(1) = New PointF(1, 11)
        re(2) = New PointF(2, 11)
        re(3) = New PointF(3, 11)
        re(4) = New PointF(4, 10)
        re(5) = New PointF(5, 10)
        re(6) = New PointF(6, 9)
        re(7) = New PointF(7, 8)
        re(8) = New PointF(8, 7)
        re(9) = New PointF(9, 6)
        re(10) = New PointF(10, 4)
        re(11) = New PointF(11, 0)
        Return re
    End Function
    Public Shared Function RC13Radius() As ArrayList
        Dim re As New ArrayList
        setlength(re, 14)
        re(0) = New PointF(0, 13)
        re(1) = New PointF(1, 13)
        re(2) = New PointF(2, 13)
        re(3) = New PointF(3, 13)
        re(4) = New PointF(4, 12)
        re(5) = New PointF(5, 12)
        re(6) = New PointF(6, 12)
        re(7) = New PointF(7, 11)
        re(8) = New PointF(8, 10)
        re(9) = New PointF(9, 9)
        re(10) = New PointF(10, 8)
        re(11) = New PointF(11, 7)
        re(12) = New PointF(12, 4)
        re(13) = New PointF(13, 0)
        Return re
    End Function
    Public Shared Function RC15Radius() As ArrayList
        Dim re As New ArrayList
        setlength(re, 16)
        re(0) = New PointF(0, 15)
        re(1) = New PointF(1, 15)
        re(2) = New PointF(2, 15)
        re(3) = New PointF(3, 15)
        re(4) = New PointF(4, 14)
        re(5) = New PointF(5, 14)
        re(6) = New PointF(6, 14)
        re(7) = New PointF(7, 13)
        re(8) = New PointF(8, 13)
        re(9) = New PointF(9, 12)
        re(10) = New PointF(10, 11)
        re(11) = New PointF(11, 10)
        re(12) = New PointF(12, 9)
        re(13) = New PointF(13, 7)
        re(14) = New PointF(14, 4)
        re(15) = New PointF(15, 0)
        Return re
    End Function
    Public Shared Function RC17Radius() As ArrayList
        Dim re As New ArrayList
        setlength(re, 18)
        re(0) = New PointF(0, 17)
        re(1) = New PointF(1, 17)
        re(2) = New PointF(2, 17)
        re(3) = New PointF(3, 17)
        re(4) = New PointF(4, 17)
        re(5) = New PointF(5, 16)
        re(6) = New PointF(6, 16)
        re(7) = New PointF(7, 15)
        re(8) = New PointF(8, 15)
        re(9) = New PointF(9, 14)
        re(10) = New PointF(10, 14)
        re(11) = New PointF(11, 13)
        re(12) = New PointF(12, 12)
        re(13) = New PointF(13, 11)
        re(14) = New PointF(14, 9)
        re(15) = New PointF(15, 7)
        re(16) = New PointF(16, 5)
        re(17) = New PointF(17, 0)
        Return re
    End Function
    ''' <summary>
    ''' Appends every point of P1 to P in P1's order. P is only added to and is never cleared.
    ''' </summary>
    Public Shared Sub AddPoints(ByVal P1 As ArrayList, ByRef P As ArrayList)
        AddToP(P1, False, P)
    End Sub
    ''' <summary>
    ''' Appends a single vertex, used where a corner stays square so the outline still gets one
    ''' point there.
    ''' </summary>
    Public Shared Sub AppendPoints(ByVal P1 As PointF, ByRef P As ArrayList)
        AddToPList(P1, P)
    End Sub
    ''' <summary>
    ''' Maps each point to (x*X + O.X, y*Y + O.Y), scaling X only when xy names X and Y only when it
    ''' names Y; the offset O is always added. For example, with x = y = -1, O = (10,10) and "XY",
    ''' the table point (0,3) becomes (10,7). The mode is upper-cased first, and an empty mode means
    ''' shift only.
    ''' </summary>
    Public Shared Sub EditXY(ByRef P As ArrayList, ByVal x As Single, ByVal y As Single, ByVal O As PointF, Optional ByVal xy As String = "x")
        xy = xy.ToUpper
        For i As Integer = 0 To (P.Count - 1)
            ' PointF is a structure, so p0 is an unboxed copy. The write-back at the end of the
            ' loop is what actually changes the list.
            Dim p0 As PointF = P(i)
            If xy.Contains("X") Then
                p0.X = x * p0.X
            End If
            If xy.Contains("Y") Then
                p0.Y = y * p0.Y
            End If
            p0.X += O.X
            p0.Y += O.Y
            P(i) = p0
        Next
    End Sub
    ''' <summary>
    ''' Clamps Radius into the range 2 to 18 and returns the table for that whole value, so 25 gets
    ''' RC18Radius and 0 gets RC2Radius. A fractional radius inside the range, such as 4.5, matches
    ''' no test and falls through to the radius-3 table.
    ''' </summary>
    Public Shared Function GetRCPoints(Optional ByVal Radius As Single = 3) As ArrayList
        If Radius < 2 Then Radius = 2
        If Radius > 18 Then Radius = 18
        If (Radius = 3) Then Return RC3Radius
        If (Radius = 5) Then Return RC5Radius
        If (Radius = 7) Then Return RC7Radius
        If (Radius = 9) Then Return RC9Radius
        If (Radius = 11) Then Return RC11Radius
        If (Radius = 13) Then Return RC13Radius
        If (Radius = 15) Then Return RC15Radius
        If (Radius = 17) Then Return RC17Radius
        If (Radius = 2) Then Return RC2Radius
        If (Radius = 4) Then Return RC4Radius
        If (Radius = 6) Then Return RC6Radius
        If (Radius = 8) Then Return RC8Radius
        If (Radius = 10) Then Return RC10Radius
        If (Radius = 12) Then Return RC12Radius
        If (Radius = 14) Then Return RC14Radius
        If (Radius = 16) Then Return RC16Radius
        If (Radius = 18) Then Return RC18Radius
        Return RC3Radius
    End Function
    ''' <summary>
    ''' Reverses P by copying it backwards into a new list. Because P is ByRef, the caller's
    ''' variable then points at a clone of that list, and the list object it held before is left
    ''' empty by Clear.
    ''' </summary>
    Public Shared Sub ExChangeEach(ByRef P As ArrayList)
        Dim reversed As New ArrayList
        AddToP(P, True, reversed)
        P.Clear()
        P = reversed.Clone
    End Sub
    ''' <summary>
    ''' Builds the outline of the rectangle from A (top-left) to C (bottom-right), visiting corners
    ''' 5, 6, 7 and 8 in that order. A listed corner adds its mirrored, shifted table, and an
    ''' unlisted one adds only its bare rectangle vertex.
    ''' </summary>
    Public Shared Function TheRCPoints(ByVal A As PointF, ByVal C As PointF, Optional ByVal Radius As Single = 3, Optional ByVal visible As String = "5678") As ArrayList
        Dim re As New ArrayList
        Dim pp5, pp6, pp7, pp8 As ArrayList
        Dim oo, pt As PointF
        Dim R As Single = Max(2, Min(Radius, 18)) ' the radius of GetRCPoints' table
        If visible.Contains("5") Then
            ' For corner 5, both axes are negated around (A.X+R, A.Y+R). Table point (0,R) lands
            ' on the top edge at (A.X+R, A.Y) and (R,0) on the left edge at (A.X, A.Y+R), so the
            ' run already goes from top to left.
            oo = New PointF(A.X + R, A.Y + R)
            pp5 = GetRCPoints(Radius)
            EditXY(pp5, -1, -1, oo, "XY")
            AddPoints(pp5, re)
        Else
            ' An unrounded corner contributes the vertex A itself, which keeps the outline order
            ' intact.
            pt = New PointF(A.X, A.Y)
            AppendPoints(pt, re)
        End If

        If visible.Contains("6") Then
            ' For corner 6, only X is negated around (A.X+R, C.Y-R-1), giving end points (A.X+R,
            ' C.Y-1) and (A.X, C.Y-R-1). The reversal below makes the run start on the left edge
            ' and end on the bottom, so it follows on from corner 5.
            oo = New PointF(A.X + R, C.Y - R - 1)
            pp6 = GetRCPoints(Radius)
            EditXY(pp6, -1, -1, oo, "X")
            ExChangeEach(pp6)
            AddPoints(pp6, re)
        Else
            pt = New PointF(A.X, C.Y)
            AppendPoints(pt, re)
        End If

        If visible.Contains("7") Then
            ' For corner 7, points are only shifted to (C.X-R-1, C.Y-R). (0,R) lands at (C.X-R-1,
            ' C.Y) on the bottom and (R,0) at (C.X-1, C.Y-R) on the right, already in outline
            ' order.
            oo = New PointF(C.X - R - 1, C.Y - R)
            pp7 = GetRCPoints(Radius)
            EditXY(pp7, -1, -1, oo, "")
            AddPoints(pp7, re)
        Else
            pt = New PointF(C.X, C.Y)
            AppendPoints(pt, re)
        End If

        If visible.Contains("8") Then
            ' For corner 8, only Y is negated around (C.X-R, A.Y+R), giving end points (C.X-R,
            ' A.Y) and (C.X, A.Y+R). The run is reversed so it climbs from the right edge to the
            ' top edge, and the polygon then closes back toward corner 5.
            oo = New PointF(C.X - R, A.Y + R)
            pp8 = GetRCPoints(Radius)
            EditXY(pp8, -1, -1, oo, "Y")
            ExChangeEach(pp8)
            AddPoints(pp8, re)
        Else
            pt = New PointF(C.X, A.Y)
            AppendPoints(pt, re)
        End If
        Return re
    End Function

    ''' <summary>
    '''ABCD顺时针： ABCD顺时针
    ''' </summary>
    Public Shared Function RoundCornerRect(ByVal A As PointF, ByVal C As PointF, Optional ByVal Radius As Integer = 3, Optional ByVal showWhich As String = "5678") As Region
        ' The whole point list becomes one polygon figure. The path is disposed once the region is
        ' built, and the caller owns the returned Region.
        Dim re As ArrayList = TheRCPoints(A, C, Radius, showWhich)
        Dim gp As New Drawing2D.GraphicsPath()
        gp.AddPolygon(arrayListToPoints(re))
        Dim rgn As New Region(gp)
        gp.Dispose()
        Return rgn
    End Function
    ''' <summary>
    ''' Passes the rectangle's Left/Top as A and its Right/Bottom as C, so the outline keeps the
    ''' rectangle's position.
    ''' </summary>
    Public Shared Function RoundCornerRect(ByVal rect As RectangleF, Optional ByVal Radius As Integer = 3, Optional ByVal showWhich As String = "5678") As Region
        Dim A As New PointF(rect.Left, rect.Top)
        Dim C As New PointF(rect.Right, rect.Bottom)

        Return RoundCornerRect(A, C, Radius, showWhich)
    End Function
    ''' <summary>
    ''' Returns 91 points of a quarter circle of the given Radius around O, indexed by angle in
    ''' degrees. Parti picks the quadrant in screen coordinates: 1 upper-right, 2 upper-left, 3
    ''' lower-left, 4 lower-right. Index 0 lies on the horizontal line through O and index 90 on the
    ''' vertical.
    ''' </summary>
    Public Shared Function RCRgnP(ByVal Radius As Integer, ByVal Parti As Integer, ByVal O As PointF) As ArrayList
        Dim P As New ArrayList
        Dim angleRadian, degreeToRadian As Single
        Dim addx, addy As Integer
        Dim i As Integer
        Dim xx As Integer = -1 : Dim yy As Integer = -1
        Dim cy As Integer = 89
        ' Pre-fills all 91 slots with (-1,-1) so P(i) can be set by index. A Parti outside 1 to 4
        ' leaves slots 0 and 90 at that value.
        For i = 1 To 91
            P.Add(New PointF(-1, -1))
        Next
        If Parti = 1 Then
            P(0) = New PointF(O.X + Radius, O.Y)
            P(90) = New PointF(O.X, O.Y - Radius)
        ElseIf Parti = 2 Then
            P(0) = New PointF(O.X - Radius, O.Y)
            P(90) = New PointF(O.X, O.Y - Radius)
        ElseIf Parti = 3 Then
            P(0) = New PointF(O.X - Radius, O.Y)
            P(90) = New PointF(O.X, O.Y + Radius)
        ElseIf Parti = 4 Then
            P(0) = New PointF(O.X + Radius, O.Y)
            P(90) = New PointF(O.X, O.Y + Radius)
        End If

        degreeToRadian = PI / 180
        For i = 1 To cy
            angleRadian = i * degreeToRadian
            ' Assigning to Integer rounds (to even on .5), which snaps the arc to whole pixels.
            ' For example, Radius 10 at 45 degrees gives 7.07, stored as 7 for both offsets.
            addx = Radius * Cos(angleRadian)
            addy = Radius * Sin(angleRadian)

            If addx <= Radius And addy <= Radius Then
                xx = addx
                ' Screen y grows downward, so the upward offset is negated. Quadrants 2, 3 and 4
                ' then flip x, both, or y, and any other Parti keeps the quadrant-1 signs.
                yy = -1 * addy
                If Parti = 2 Then
                    xx = -1 * xx
                ElseIf Parti = 3 Then
                    xx = -1 * xx
                    yy = -1 * yy
                ElseIf Parti = 4 Then
                    yy = -1 * yy
                End If
                P(i) = New PointF(O.X + xx, O.Y + yy)
            End If
        Next
        Return P
    End Function
    ''' <summary>
    ''' Appends SourceP to TargetP in order, or back to front when reverseSource is set, keeping
    ''' whatever TargetP already held. An empty source gives count1 = -1, so neither loop runs.
    ''' </summary>
    Public Shared Sub AddToP(ByVal SourceP As ArrayList, ByVal reverseSource As Boolean, ByRef TargetP As ArrayList)
        Dim count1 As Integer
        count1 = SourceP.Count
        count1 -= 1
        If reverseSource Then '降序
            For i As Integer = count1 To 0 Step -1
                TargetP.Add(SourceP(i))
            Next
        Else
            For i As Integer = 0 To count1
                TargetP.Add(SourceP(i))
            Next
        End If
    End Sub

    Public Shared Sub AddToPList(ByVal SourceP As PointF, ByRef TargetP As ArrayList)
        TargetP.Add(SourceP)
    End Sub
    ''' <summary>
    ''' Copies the list into a PointF array of the same length, unboxing each element. The bound am
    ''' is Count - 1, so an empty list gives an empty array.
    ''' </summary>
    Public Shared Function arrayListToPoints(ByVal arrayLst As ArrayList) As PointF()
        Dim am As Single = arrayLst.Count - 1
        Dim PoArr(am) As PointF
        For i As Single = 0 To am
            PoArr(i) = arrayLst(i)
        Next
        Return PoArr
    End Function
    'showWhich只包含 5 6 7 8。
    Public Shared Function RoundCornerRgn(ByVal widthi As Single, ByVal heighti As Single, ByVal Radius As Single, Optional ByVal showWhich As String = "5678") As Region
        ' Builds a rounded rectangle region anchored at (0,0) from RCRgnP arcs, walking corners 8,
        ' 5, 6 and 7. RCRgnP always runs from its horizontal point to its vertical one, so the
        ' arcs for 5 and 7 are reversed to keep the walk continuous from right edge to top, left,
        ' bottom and back.
        Dim P As New ArrayList
        Dim gp As Drawing2D.GraphicsPath
        Dim rgn As Region
        Dim O5, O6, O7, O8 As PointF
        ' Each centre sits Radius in from both edges it touches. For example, 100 by 40 with
        ' Radius 8 puts them at (8,8), (8,32), (92,32) and (92,8).
        O5 = New PointF(Radius, Radius)
        O7 = New PointF(widthi - Radius, heighti - Radius)
        O6 = New PointF(O5.X, O7.Y)
        O8 = New PointF(O7.X, O5.Y)
        ' A corner left out of showWhich adds only its rectangle vertex instead of 91 arc points.
        If showWhich.Contains("8") Then
            AddToP(RCRgnP(Radius, 1, O8), False, P)
        Else
            AddToPList(New PointF(widthi, 0), P)
        End If
        If showWhich.Contains("5") Then
            AddToP(RCRgnP(Radius, 2, O5), True, P)
        Else
            AddToPList(New PointF(0, 0), P)
        End If
        If showWhich.Contains("6") Then
            AddToP(RCRgnP(Radius, 3, O6), False, P)
        Else
            AddToPList(New PointF(0, heighti), P)
        End If
        If showWhich.Contains("7") Then
            AddToP(RCRgnP(Radius, 4, O7), True, P)
        Else
            AddToPList(New PointF(widthi, heighti), P)
        End If
        gp = New Drawing2D.GraphicsPath
        gp.AddPolygon(arrayListToPoints(P))
        rgn = New Region(gp)
        gp.Dispose()
        Return rgn
    End Function

    ''' <summary>
    ''' 使矩形对象具有圆角。
    ''' </summary>
    ''' <param name="rect">矩形对象。</param>
    Public Shared Function RoundCornerRgn(ByVal rect As RectangleF, ByVal Radius As Single, Optional ByVal showWhich As String = "5678") As Region

        ' Only the size of rect is used. The region is always anchored at (0,0), whatever
        ' rect.Location holds.
        Return RoundCornerRgn(rect.Width, rect.Height, Radius, showWhich)
    End Function
#End Region


    ''' <summary>
    ''' [已弃用]用一个圆心和标准半径获取圆的最小矩形。？？好像不对劲。
    ''' </summary>
    Public Shared Function RectangleOfCircle(ByVal o As Point, ByVal radius As Integer) As Rectangle
        '最小包含圆的矩形，左上角，和一个圆的半径定一下位置和 大小。
        Dim resultRect As New Rectangle(o.X - radius, o.Y - radius, radius * 2, radius * 2)
        ' The square is cornered at o minus radius on both axes, with side 2*radius. For example,
        ' o (10,10) and radius 8 give (2,2,16,16).
        Return resultRect
    End Function

    ''' <summary>
    ''' The region of rct, built from a path: libgdiplus gets Xor wrong on a region made from a
    ''' rectangle.
    ''' </summary>
    Private Shared Function rectPathRegion(ByVal rct As RectangleF) As Region
        Dim rctPath As New Drawing2D.GraphicsPath()
        rctPath.AddRectangle(rct)
        Return New Region(rctPath)
    End Function


    ''' <summary>
    ''' [已弃用]用一个矩形和确定的默认圆角半径创建区域。 分角独立的圆角矩形区域。在XP以上的版本中自动锐化效果不好。
    ''' </summary>
    Public Shared Function roundRectRGN(ByVal rct As Rectangle, Optional ByVal radius As Integer = 8, Optional ByVal showWhich As String = "ABCD") As Region
        '作用： 作用区域与 RectangleOfCircle 相同， showWhich 默认像素大小为radius*radius个像素
        Dim resultRegion As Region = rectPathRegion(rct) '这个矩形区域表示 将要被 更改为实际的 区域
        ' For each corner letter, Xor takes out the radius-by-radius square at that corner. Union
        ' then adds back the region that ellipseRegion returns for the square bounding a circle of
        ' that radius, centred on the removed square's inner corner. Letters mean A top-left, B
        ' bottom-left, C bottom-right, D top-right, and upper-casing lets lower-case letters
        ' count.
        Dim subRect As Rectangle '挖洞区域 或 作 补块的区域 subOrAdd Region
        Dim subRctC As Point

        showWhich = showWhich.ToUpper
        If (showWhich.Contains("A")) Then
            ' For example, with rct (0,0,50,30) and radius 8, corner A removes (0,0,8,8) and
            ' centres the circle at (8,8), giving bounding square (0,0,16,16).
            subRect = New Rectangle(rct.Left, rct.Top, radius, radius)
            resultRegion.Xor(subRect)
            subRctC = New Point(subRect.Right, subRect.Bottom) '0距离。
            resultRegion.Union(NewGraphicsPath.exactGraphicsPath.ellipseRegion(RectangleOfCircle(subRctC, radius)))
        End If
        If (showWhich.Contains("B")) Then
            subRect = New Rectangle(rct.Left, rct.Bottom - radius, radius, radius)
            resultRegion.Xor(subRect)
            subRctC = New Point(subRect.Right, subRect.Top) '0距离。
            resultRegion.Union(NewGraphicsPath.exactGraphicsPath.ellipseRegion(RectangleOfCircle(subRctC, radius)))
        End If
        If (showWhich.Contains("C")) Then
            subRect = New Rectangle(rct.Right - radius, rct.Bottom - radius, radius, radius)
            resultRegion.Xor(subRect)
            subRctC = New Point(subRect.Left, subRect.Top) '0距离。
            resultRegion.Union(NewGraphicsPath.exactGraphicsPath.ellipseRegion(RectangleOfCircle(subRctC, radius)))
        End If
        If (showWhich.Contains("D")) Then
            subRect = New Rectangle(rct.Right - radius, rct.Top, radius, radius)
            resultRegion.Xor(subRect)
            subRctC = New Point(subRect.Left, subRect.Bottom) '0距离。
            resultRegion.Union(NewGraphicsPath.exactGraphicsPath.ellipseRegion(RectangleOfCircle(subRctC, radius)))
        End If

        Return resultRegion
    End Function
    ''' <summary>
    ''' 矩形区域圆角化控制，自动选择有像素失真的圆角矩形区域的函数。
    ''' </summary>
    Public Shared Function controlEasyRoundRegion(ByVal rct As Rectangle, Optional ByVal radius As Integer = 8, Optional ByVal showWhich As String = "ABCD") As Region '抗锯齿 画出的边角更锐利。
        ' Radii below 19 go to the pixel-table polygon after letters A to D are translated into
        ' corner digits, so "ad" becomes "58". Radius 19 and above go to roundRectRGN with the
        ' letters unchanged. Radii below 2 end up as 2 because of the table path's clamp.
        If radius < 19 Then
            showWhich = showWhich.ToUpper
            Dim ABCD5678 As String = ""
            If showWhich.Contains("A") Then
                ABCD5678 &= "5"
            End If
            If showWhich.Contains("B") Then
                ABCD5678 &= "6"
            End If
            If showWhich.Contains("C") Then
                ABCD5678 &= "7"
            End If
            If showWhich.Contains("D") Then
                ABCD5678 &= "8"
            End If
            Return RoundCornerRect(rct, radius, showWhich:=ABCD5678)
        End If
        Return roundRectRGN(rct, radius, showWhich)
    End Function
    ''' <summary>
    ''' 区域内切掉一个方块 subOrAdd margin
    ''' </summary>
    ''' <param name="radius">切掉的块的大小。</param>
    Public Shared Function RectRegionWithoutCorner(ByVal rct As RectangleF, ByVal radius As Single, Optional ByVal showWhich As String = "5678") As Region
        ' Starts from the full rectangle and, for each digit present, Xors away the
        ' radius-by-radius square at that corner, leaving square notches. A digit listed twice
        ' still cuts only once, since only Contains is checked.
        Dim resultRegion As Region = rectPathRegion(rct) '这个矩形区域表示 将要被 更改为实际的 区域
        If showWhich.Contains("5") Then
            resultRegion.Xor(New RectangleF(rct.Left, rct.Top, radius, radius))
        End If
        If showWhich.Contains("6") Then
            resultRegion.Xor(New RectangleF(rct.Left, rct.Bottom - radius, radius, radius))
        End If
        If showWhich.Contains("7") Then
            resultRegion.Xor(New RectangleF(rct.Right - radius, rct.Bottom - radius, radius, radius))
        End If
        If showWhich.Contains("8") Then
            resultRegion.Xor(New RectangleF(rct.Right - radius, rct.Top, radius, radius))
        End If
        Return resultRegion
    End Function
    ''' <summary>
    ''' Appends the digits after the letters rather than replacing them, so "aB" becomes "aB6": only
    ''' upper-case letters are rounded corners. The caller's string is overwritten.
    ''' </summary>
    Public Shared Sub ABCD5678(Optional ByRef showWhich As String = "ABCD")
        ' The checks run on the growing copy, so a string that was already converted gains digits
        ' again: "A5" becomes "A55". The builders only test Contains, so the duplicates change
        ' nothing there.
        Dim showWhich2 As String = showWhich
        If showWhich2.Contains("A") Then
            showWhich2 &= "5"
        End If
        If showWhich2.Contains("B") Then
            showWhich2 &= "6"
        End If
        If showWhich2.Contains("C") Then
            showWhich2 &= "7"
        End If
        If showWhich2.Contains("D") Then
            showWhich2 &= "8"
        End If
        showWhich = showWhich2
    End Sub
    ''' <summary>
    ''' 区域内切掉两个圆，方向为水平的，就是左右两段圆和中间的矩形区域，不适合 padding太大的控件。[已弃用的方法，使用问题，如区域的宽小于高的2倍时。效率有待提高。]
    ''' </summary>
    ''' <param name="radius">切掉的块的大小。</param>
    Public Shared Function horzRoundRectRGN(ByVal rct As RectangleF, ByVal radius As Single, ByVal xAdd As Single, ByVal yAdd As Single, Optional ByVal showWhich As String = "5678")
        ' Starts from the notched rectangle, then adds back two discs of diameter rct.Height +
        ' 2*yAdd, each clipped to rct. For example, rct (0,0,100,20), xAdd 3 and yAdd 5 give
        ' diameter 30 and bounding squares (-3,-5,30,30) and (73,-5,30,30). No return type is
        ' declared, so the Region comes back typed as Object.
        Dim resultRegion As Region = RectRegionWithoutCorner(rct, radius, showWhich)

        Dim yHeight = rct.Height + yAdd * 2
        Dim leftCircle As Region = New Region(rct)
        leftCircle.Intersect(NewGraphicsPath.exactGraphicsPath.ellipseRegion(New RectangleF(rct.Left - xAdd, rct.Top - yAdd, yHeight, yHeight)))
        resultRegion.Union(leftCircle)
        leftCircle.Dispose()
        leftCircle = New Region(rct)
        leftCircle.Intersect(NewGraphicsPath.exactGraphicsPath.ellipseRegion(New RectangleF(rct.Right - yHeight + xAdd, rct.Top - yAdd, yHeight, yHeight)))
        resultRegion.Union(leftCircle)
        leftCircle.Dispose()
        Return resultRegion
    End Function
    ''' <summary>
    ''' [已用]在ridget绘制程序中不能用以下的函数生成区域。因为左上角的顶点从区域开始的顶部向下。[阴影层会包含问题] 
    ''' </summary>
    Public Shared Function 圆角矩形Region(ByVal rect As Rectangle, Optional ByVal radius As Integer = 8, Optional ByVal showWhich As String = "ABCD") As Region
        ' Builds the shape as two regions. rgn1 is the cross made of a top strip, a full-width
        ' middle band and a bottom strip; rgn2 holds one shape per corner, a circle of diameter
        ' 2*radius when the letter is listed, otherwise the radius square. Their union is
        ' returned.
        Dim gp As New Drawing2D.GraphicsPath '圆角矩形路径
        Dim dis As Integer = 1 '距离。
        showWhich = showWhich.ToUpper
        Dim region_四个角的直径 = radius * 2
        ' For example, rect (0,0,100,40) with radius 8 gives strips (8,0,84,8), (0,8,100,24) and
        ' (8,32,84,8), which meet without overlapping.
        gp.AddRectangle(New Rectangle(rect.Left + radius, rect.Top, rect.Width - region_四个角的直径, radius))
        gp.AddRectangle(New Rectangle(rect.Left, rect.Top + radius, rect.Width, rect.Height - region_四个角的直径))
        gp.AddRectangle(New Rectangle(rect.Left + radius, rect.Bottom - radius, rect.Width - region_四个角的直径, radius))
        '前一个可以包含后面的两个。
        Dim rgn1 As New Region(gp)
        ' Reset empties the path so the corner shapes form a second region, separate from the
        ' strips.
        gp.Reset()
        If (showWhich.Contains("A")) Then
            gp.AddEllipse(New Rectangle(rect.Left, rect.Top, region_四个角的直径, region_四个角的直径))
        Else
            gp.AddRectangle(New Rectangle(rect.Left, rect.Top, radius, radius))
        End If
        If (showWhich.Contains("B")) Then
            ' The circles for B, C and D are moved dis (1) pixel in from the bottom and right
            ' edges. With the rect above, C's square is (83,23,16,16).
            gp.AddEllipse(New Rectangle(rect.Left, rect.Bottom - region_四个角的直径 - dis, region_四个角的直径, region_四个角的直径))
        Else
            gp.AddRectangle(New Rectangle(rect.Left, rect.Bottom - radius, radius, radius))
        End If
        If (showWhich.Contains("C")) Then
            gp.AddEllipse(New Rectangle(rect.Right - region_四个角的直径 - dis, rect.Bottom - region_四个角的直径 - dis, region_四个角的直径, region_四个角的直径))
        Else
            gp.AddRectangle(New Rectangle(rect.Right - radius, rect.Bottom - radius, radius, radius))
        End If
        If (showWhich.Contains("D")) Then
            gp.AddEllipse(New Rectangle(rect.Right - region_四个角的直径 - dis, rect.Top, region_四个角的直径, region_四个角的直径))
        Else
            gp.AddRectangle(New Rectangle(rect.Right - radius, rect.Top, radius, radius))
        End If
        Dim rgn2 As New Region(gp)
        rgn1.Union(rgn2)

        Return rgn1
    End Function
    Public Shared Function controlRoundRegion(ByVal rct As Rectangle, Optional ByVal radius As Integer = 8, Optional ByVal showWhich As String = "ABCD") As Region
        Return 圆角矩形Region(rct, radius, showWhich)
    End Function

    ''' <summary>
    ''' [已用]用原控件大小创建同样大小的修改过的矩形控件。
    ''' </summary>
    Public Shared Sub 圆角化矩形控件(ByRef 矩形控件 As Windows.Forms.ScrollableControl, Optional ByVal radius As Integer = 8, Optional ByVal showWhich As String = "ABCD")
        ' The region spans the control's full Width and Height from (0,0), in the control's own
        ' coordinates. It is computed once, so a later resize keeps the old shape until this is
        ' called again.
        Dim 控件区域 As New Rectangle(0, 0, 矩形控件.Width, 矩形控件.Height)
        矩形控件.Region = 圆角矩形Region(控件区域, radius, showWhich)
    End Sub
    ''' <summary>
    ''' [已用]用原控件大小创建同样大小的修改过的矩形控件。
    ''' </summary>
    Public Shared Sub 圆角化矩形控件(ByRef 矩形控件 As Windows.Forms.ButtonBase, Optional ByVal radius As Integer = 8, Optional ByVal showWhich As String = "ABCD")
        ' Same as the ScrollableControl overload, applied to a ButtonBase.
        Dim 控件区域 As New Rectangle(0, 0, 矩形控件.Width, 矩形控件.Height)
        矩形控件.Region = 圆角矩形Region(控件区域, radius, showWhich)
    End Sub
    ''' <summary>
    ''' [已用]用原控件大小创建同样大小的修改过的矩形控件。
    ''' </summary>
    Public Shared Sub 圆角化矩形控件(ByRef 矩形控件 As Windows.Forms.Label, Optional ByVal radius As Integer = 8, Optional ByVal showWhich As String = "ABCD")
        ' Same as the ScrollableControl overload, applied to a Label.
        Dim 控件区域 As New Rectangle(0, 0, 矩形控件.Width, 矩形控件.Height)
        矩形控件.Region = 圆角矩形Region(控件区域, radius, showWhich)
    End Sub
    ''' <summary>
    ''' [已用]用原控件大小创建同样大小的修改过的矩形控件。
    ''' </summary>
    Public Shared Sub 圆角化矩形控件(ByRef 矩形控件 As Windows.Forms.ListControl, Optional ByVal radius As Integer = 8, Optional ByVal showWhich As String = "ABCD")
        ' Same as the ScrollableControl overload, applied to a ListControl.
        Dim 控件区域 As New Rectangle(0, 0, 矩形控件.Width, 矩形控件.Height)
        矩形控件.Region = 圆角矩形Region(控件区域, radius, showWhich)
    End Sub


End Class
