' Wraps a System.Drawing Color so lists of them sort by brightness, with ties broken by the red,
' then green, then blue bytes.
Imports System.Drawing

Public Class SortableColor
    Implements IComparable

    Public color As Color

    Public Sub New(ByVal color As Color)
        Me.color = color
    End Sub
    ''' <summary>
    ''' A null x fails on the .color access, and any other type throws InvalidCastException.
    ''' </summary>
    Public Function CompareTo(ByVal x As Object) As Integer Implements System.IComparable.CompareTo
        Dim thisColor As Color = Me.color
        Dim otherColor As Color = DirectCast(x, SortableColor).color
        If thisColor.GetBrightness() < otherColor.GetBrightness() Then
            Return -1
        End If
        If thisColor.GetBrightness() > otherColor.GetBrightness() Then
            Return 1
        End If
        ' Red 10 and green 10 have equal brightness, so R decides and the red one sorts later.
        If thisColor.R < otherColor.R Then
            Return -1
        End If
        If thisColor.R > otherColor.R Then
            Return 1
        End If
        If thisColor.G < otherColor.G Then
            Return -1
        End If
        If thisColor.G > otherColor.G Then
            Return 1
        End If
        If thisColor.B < otherColor.B Then
            Return -1
        End If
        If thisColor.B > otherColor.B Then
            Return 1
        End If
        ' Alpha is never compared, so colors differing only in alpha compare equal.
        Return 0
    End Function
End Class
