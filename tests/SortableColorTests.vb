Imports System.Drawing
Imports Xunit

Public Class SortableColorTests
    <Fact>
    Public Sub SortsDarkerFirstThenByRedGreenBlue()
        ' All but black and white share a brightness of 100/255 / 2.
        Dim colors As Color() = {Color.White, Color.FromArgb(100, 0, 0), Color.FromArgb(0, 100, 60), Color.FromArgb(0, 100, 50), Color.FromArgb(0, 50, 100), Color.Black}
        ' Wrapping each colour makes List.Sort use SortableColor's own ordering.
        Dim sorted As List(Of SortableColor) = colors.Select(Function(c) New SortableColor(c)).ToList()
        sorted.Sort()
        ' Colours are compared by ARGB, because a named colour is not equal to the same value made
        ' by FromArgb. With brightness tied, green 50 sorts before 100, blue 50 before 60, and red
        ' 100 sorts last.
        Assert.Equal({Color.Black.ToArgb(), Color.FromArgb(0, 50, 100).ToArgb(), Color.FromArgb(0, 100, 50).ToArgb(), Color.FromArgb(0, 100, 60).ToArgb(), Color.FromArgb(100, 0, 0).ToArgb(), Color.White.ToArgb()},
                     sorted.Select(Function(s) s.color.ToArgb()).ToArray())
    End Sub
End Class
