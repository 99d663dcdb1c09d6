''' <summary>
''' One map table: draws its NumericUpDown boxes on a container and keeps them, 1-based, in the
''' collection of its kind. A box refuses a value outside its range.
''' </summary>
Public Class ClassDrawIgnMap

    ''' <summary>
    ''' Draw calls append to these collections without clearing them, so a table drawn twice keeps
    ''' both sets of boxes.
    ''' </summary>
    Public Tps As New Collection
    Public Angle As New Collection
    Public Rpm As New Collection

    Public Event ValueChanged As EventHandler

    Public Sub DrawTps(ByVal parent As Control, ByVal count As Integer, ByVal left As Integer, ByVal top As Integer, ByVal across As Boolean)
        Draw(Tps, parent, count, left, top, across, 100, 0)
    End Sub

    Public Sub DrawAngle(ByVal parent As Control, ByVal left As Integer, ByVal top As Integer)
        Draw(Angle, parent, 20, left, top, False, 60, 1)
    End Sub

    Public Sub DrawRpm(ByVal parent As Control, ByVal count As Integer, ByVal left As Integer, ByVal top As Integer)
        Draw(Rpm, parent, count, left, top, False, 20000, 0)
    End Sub

    ''' <summary>
    ''' The three kinds differ here: twenty angle rows of 0.0 to 60.0 in 0.1 steps, TPS boxes 0 to
    ''' 100, and rpm boxes 0 to 20000 in whole numbers. None of them goes below 0.
    ''' </summary>
    Private Sub Draw(ByVal boxes As Collection, ByVal parent As Control, ByVal count As Integer, ByVal left As Integer, ByVal top As Integer, ByVal across As Boolean, ByVal maximum As Decimal, ByVal decimals As Integer)
        Dim n As Integer
        For n = 0 To count - 1
            Dim box As New NumericUpDown
            box.Maximum = maximum
            box.DecimalPlaces = decimals
            If decimals > 0 Then box.Increment = 0.1D
            box.Size = New Size(56, 20)
            If across Then
                ' Boxes sit on a 60-pixel pitch across or 23 down, so the third box (n = 2) of a
                ' row that starts at left 76 sits at x = 196.
                box.Location = New Point(left + n * 60, top)
            Else
                box.Location = New Point(left, top + n * 23)
            End If
            ' Every box forwards to the one ValueChanged event, with the box itself as sender.
            AddHandler box.ValueChanged, AddressOf Box_ValueChanged
            parent.Controls.Add(box)
            boxes.Add(box)
        Next
    End Sub

    Private Sub Box_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent ValueChanged(sender, e)
    End Sub

End Class
