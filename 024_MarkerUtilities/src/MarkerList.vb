''' <summary>
''' Builds a catalog of marker definitions when an instance is created, and callers read it through
''' the public List field. The constructor creates the list and then adds one Marker per named shape
''' in a fixed sequence. After the name, every entry gets the same arguments: Color.Yellow, 12,
''' Color.White, True and Color.Blue, and only the Donut entry adds a trailing 2. Any exception
''' raised while the list is filled is caught and shown in a message box instead of being passed to
''' the caller.
''' </summary>
Public Class MarkerList

	''' <summary>
	''' Public and writable, so any caller can add, remove or replace entries, or swap the whole
	''' list. Entries keep the order in which the constructor adds them, so on a fresh, fully built
	''' instance a given index always holds the same shape name.
	''' </summary>
	Public List As List(Of Marker)
    Public Sub New()
        ' The list is created before the Try block. If a Marker constructor throws partway
        ' through, List is still non-null and keeps every entry added before the failure.
        List = New List(Of Marker)
        Try
            '' Setup built-in shapes
            List.Add(New Marker("Auto", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("None", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))

            List.Add(New Marker("Circle", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            ' This is the only call that passes a seventh argument, 2, so it reaches Marker
            ' through a different constructor signature or an optional parameter than the
            ' six-argument calls around it. Changing that Marker signature affects this line
            ' alone.
            List.Add(New Marker("Donut", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue, 2))

            List.Add(New Marker("Square", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("Diamond", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("Triangle1", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("Triangle2", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("Triangle3", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("Triangle4", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("Star", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("Bar", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))

            List.Add(New Marker("Cross1", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("Cross2", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))

            ' New Marker Shapes
            List.Add(New Marker("CircleMinus", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            ' The composite circle shapes from CircleMinus through CircleZ use the same defaults
            ' as the basic shapes above. Adding a shape means adding one more List.Add line, and
            ' its position in this sequence sets its index.
            List.Add(New Marker("CircleCross1", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleCross2", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleDiamond", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleDot", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleTriangle1", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleTriangle2", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleA", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleB", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleC", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleD", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleE", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleF", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleG", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleH", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleI", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleJ", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleK", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleL", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleM", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleN", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleO", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleP", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleQ", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleR", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleS", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleT", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleU", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleV", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleX", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleY", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))
            List.Add(New Marker("CircleZ", System.Drawing.Color.Yellow, 12, System.Drawing.Color.White, True, System.Drawing.Color.Blue))

        Catch ex As Exception
            ' ex.ToString puts the exception type, message and stack trace in the box. Because the
            ' exception is not rethrown, the constructor returns normally with a partial list. A
            ' caller can only notice the failure by checking List.Count or looking for a missing
            ' name.
            MsgBox(ex.ToString)
        End Try

    End Sub


End Class
