''' <summary>
''' ScaledMargins and the owner-drawn list ListViewEx.
''' </summary>
<Collection("UI")>
Public Class ControlsTests

    <Fact>
    Public Sub MarginsAreScaledByTheDisplayFactor()
        ' The factor is a shared setting, so it is saved here and put back in Finally; otherwise
        ' later tests would run at 1.25.
        Dim scale As Single = GraphicsFX.HidpiScalingW
        Try
            GraphicsFX.HidpiScalingW = 1.25F
            Dim margins As New ScaledMargins With {.Left = 10, .Right = 10, .Top = 3, .Bottom = 3}
            ' At factor 1.25 the setters store scaled, rounded values: 3 × 1.25 = 3.75 reads back
            ' as 4, and 10 × 1.25 = 12.5 reads back as the even 12.
            Assert.Equal(12, margins.Left)
            Assert.Equal(4, margins.Top)
            GraphicsFX.HidpiScalingW = 1
            margins = New ScaledMargins With {.Left = 10, .Right = 10, .Top = 10, .Bottom = 10}
            ' With 10-pixel margins on a 100 × 100 area, x = 90 is still inside, x = 91 falls in
            ' the right margin and y = 9 falls in the top margin.
            Assert.False(margins.IsOutside(New Point(90, 10), New Size(100, 100)))
            Assert.True(margins.IsOutside(New Point(91, 50), New Size(100, 100)))
            Assert.True(margins.IsOutside(New Point(50, 9), New Size(100, 100)))
            ' A default ScaledMargins is not unset, but setting all four sides to -1 makes it
            ' unset, and then every point counts as outside, even the centre.
            Assert.False(New ScaledMargins().IsUnset)
            Dim unset As New ScaledMargins With {.Left = -1, .Right = -1, .Top = -1, .Bottom = -1}
            Assert.True(unset.IsUnset)
            Assert.True(unset.IsOutside(New Point(50, 50), New Size(100, 100)))
        Finally
            GraphicsFX.HidpiScalingW = scale
        End Try
    End Sub

    <Fact>
    Public Sub LastColumnStretchesOnResize()
        Using list As New ListViewEx With {.View = View.Details}
            list.Columns.Add("a", 100)
            list.Columns.Add("b", 50)
            ' LastColumnIndex names the column that takes up the spare width when the control is
            ' resized.
            list.LastColumnIndex = 1
            list.Width = 400
            ' At width 400, column 0 keeps 100, which leaves 300, and column 1 gets 296, 4 less
            ' than that.
            Assert.Equal(296, list.Columns(1).Width)
            list.Width = 150
            ' At width 150 the same sum would give 46, yet column 1 reads 100.
            Assert.Equal(100, list.Columns(1).Width)
            ' An index past the last column has no effect: growing back to 400 leaves column 1 at
            ' 100.
            list.LastColumnIndex = 5
            list.Width = 400
            Assert.Equal(100, list.Columns(1).Width)
        End Using
    End Sub

    ''' <summary>
    ''' Paints one subitem into a 120 × 20 bitmap by calling the protected OnDrawSubItem through
    ''' reflection, so no window has to be shown; the CellOptions reach the drawing code through the
    ''' subitem's Tag.
    ''' </summary>
    Private Shared Function DrawCell(ByVal cell As CellOptions) As Bitmap
        Dim picture As New Bitmap(120, 20)
        Using list As New ListViewEx With {.View = View.Details}, g As Graphics = Graphics.FromImage(picture)
            list.Columns.Add("a", 120)
            Dim item As ListViewItem = list.Items.Add("done")
            item.SubItems(0).Tag = cell
            ' The cell bounds equal the bitmap, so the pixel coordinates the tests sample map
            ' straight onto the cell.
            Dim args As New DrawListViewSubItemEventArgs(g, New Rectangle(0, 0, 120, 20), item, item.SubItems(0), 0, 0, list.Columns(0), ListViewItemStates.Default)
            GetType(ListViewEx).GetMethod("OnDrawSubItem", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(list, New Object() {args})
        End Using
        Return picture
    End Function

    <Fact>
    Public Sub ProgressCellPaintsImageBarAndRest()
        Dim icon As New Bitmap(16, 16)
        Using g As Graphics = Graphics.FromImage(icon)
            g.Clear(Color.Blue)
        End Using
        ' Three zones are sampled: the blue icon at (5,5), the bar at (30,14), which is greener
        ' than red while active, and (100,15), left white past the part filled for value 45.
        Dim active As Bitmap = DrawCell(New CellOptions With {.Image = icon, .ShowBar = True, .Value = 45})
        Assert.Equal(Color.Blue.ToArgb(), active.GetPixel(5, 5).ToArgb())
        Assert.True(active.GetPixel(30, 14).G > active.GetPixel(30, 14).R)
        Assert.Equal(Color.White.ToArgb(), active.GetPixel(100, 15).ToArgb())
        ' With IsActive False the same bar pixel turns red-dominant.
        Dim failed As Bitmap = DrawCell(New CellOptions With {.ShowBar = True, .Value = 45, .IsActive = False})
        Assert.True(failed.GetPixel(30, 14).R > failed.GetPixel(30, 14).G)
    End Sub

    <Fact>
    Public Sub EmptyListShowsItsEmptyText()
        ' The pixels are copied from the screen, so the list must sit on a shown form and be
        ' painted first, which is why Show, DoEvents and Refresh come before CopyFromScreen.
        Using form As New Form With {.ClientSize = New Size(300, 200), .StartPosition = FormStartPosition.Manual, .Location = New Point(0, 0)},
              list As New ListViewEx With {.View = View.Details, .Dock = DockStyle.Fill, .EmptyText = "Nothing here"}
            form.Controls.Add(list)
            form.Show()
            Application.DoEvents()
            Assert.False(list.HasVScrollBar)
            Assert.False(list.HasHScrollBar)
            list.Refresh()
            Application.DoEvents()
            Dim shot As New Bitmap(list.Width, list.Height)
            Using g As Graphics = Graphics.FromImage(shot)
                g.CopyFromScreen(list.PointToScreen(Point.Empty), Point.Empty, shot.Size)
            End Using
            ' Counts dark pixels (brightness under 0.5) in the band x 100–200, y 90–110; more than
            ' 20 means the empty text was drawn near the centre, whatever the font or exact
            ' position.
            Dim inked As Integer = 0
            For x As Integer = 100 To 200
                For y As Integer = 90 To 110
                    If shot.GetPixel(x, y).GetBrightness() < 0.5 Then inked += 1
                Next
            Next
            Assert.True(inked > 20, "dark pixels: " & inked)
            form.Close()
        End Using
    End Sub
End Class
