' Converts a fixed-size image into a packed output file holding one 4-bit shade per pixel, after a
' two-byte width and height header. The load handler selects the first device entry and applies
' its presets. The browse buttons fill the input and output paths. The convert handler checks the
' image size, builds a color-to-shade table with Translate, then writes the pixels row by row, two
' to a byte.
Imports System.Drawing
Imports System.IO

Public Class Form1
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.PhoneCombo.SelectedIndex = 0
        ' Calling the handler directly applies the presets even when setting the index raises no
        ' change event, for example when it was already 0.
        Me.PhoneCombo_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    Private Sub ConvertButton_Click(sender As Object, e As EventArgs) Handles ConvertButton.Click
        Dim translateTable As New Dictionary(Of Color, Byte)
        Dim statusTable As New List(Of SortableColor)
        Dim Width As Integer
        Dim Height As Integer
        Dim ColorCount As Integer
        Dim SpaceAt As Integer
        ' If neither size text matches, Width and Height stay 0, so any real image fails the size
        ' check below.
        If Me.SizeCombo.SelectedItem.contains("236 x 82") Then
            Height = 82
            Width = 236
        ElseIf Me.SizeCombo.SelectedItem.contains("132 x 64") Then
            Height = 64
            Width = 132
        End If
        ' The color count is the text before the first space, so an item such as "4 colors" gives
        ' SpaceAt 2, and Left returns "4", which is converted implicitly.
        SpaceAt = InStr(Me.ColorCombo.SelectedItem, " ")
        ColorCount = Strings.Left(Me.ColorCombo.SelectedItem, SpaceAt - 1)
        Dim bitmap As Bitmap
        Try
            bitmap = New Bitmap(Me.InputPath.Text)
        Catch ex As Exception
            MsgBox("Unable to open """ & Path.GetFileName(Me.InputPath.Text) & """ (" & ex.Message & ")", MsgBoxStyle.Exclamation, "Invalid Input File")
            Exit Sub
        End Try
        If bitmap.Width <> Width Or bitmap.Height <> Height Then
            MsgBox("The input file (" & Path.GetFileName(Me.InputPath.Text) & ") isn't the proper height and width", MsgBoxStyle.Exclamation, "Invalid Input File")
            bitmap.Dispose()
            Exit Sub
        End If

        ' The first pass runs Translate once per distinct color, so the write pass only looks up
        ' the table.
        For i = 0 To Width - 1
            Console.WriteLine(i)
            Debug.WriteLine(i)
            For j = 0 To Height - 1
                Dim color As Color = bitmap.GetPixel(i, j)
                If translateTable.ContainsKey(color) = False Then
                    Dim value As Byte = Me.Translate(color, ColorCount)
                    translateTable.Add(color, value)
                End If
            Next j
        Next i

        Dim output As IO.FileStream
        Try
            output = New IO.FileStream(Me.OutputPath.Text, IO.FileMode.Create)
        Catch ex As Exception
            MsgBox("Unable to create """ & Path.GetFileName(Me.OutputPath.Text) & """ (" & ex.Message & ")", MsgBoxStyle.Exclamation, "Invalid Output File")
            bitmap.Dispose()
            Exit Sub
        End Try
        ' The header takes single bytes, which holds both preset sizes, since 236 and 132 are
        ' under 256.
        output.WriteByte(Width)
        output.WriteByte(Height)
        Dim storage As Byte
        Dim count As Integer
        For j = 0 To Height - 1
            For i = 0 To Width - 1
                Dim color As Color = bitmap.GetPixel(i, j)
                ' Each new nibble enters the high half while the previous one moves to the low
                ' half, so the first pixel of a pair ends up low: nibbles 15 then 4 give F0, then
                ' 0F Or 40 = 4F.
                storage = storage >> 4
                storage = storage Or (translateTable(color) << 4)
                count += 4
                If count = 8 Then
                    output.WriteByte(storage)
                    count = 0
                End If
            Next i
        Next j
        ' A half-filled byte remains only when the pixel total is odd, which neither preset
        ' produces.
        If count > 0 Then
            output.WriteByte(storage)
        End If
        output.Close()
        bitmap.Dispose()
        MsgBox("Image converted", MsgBoxStyle.Information, "Done")
    End Sub

    ''' <summary>
    ''' Brightness picks the shade, 15 for near-black down to 0 for near-white. In 4-color mode, a
    ''' brightness of exactly 0.5 fails the under-0.5 test and returns 4. Any other count throws,
    ''' and the convert handler does not catch it.
    ''' </summary>
    Public Function Translate(color As Color, colorCount As Integer) As Byte
        Dim brightness As Single = color.GetBrightness
        If colorCount = 4 Then
            If brightness < 0.03 Then
                Return 15
            ElseIf brightness < 0.5 Then
                Return 10
            ElseIf brightness < 0.97 Then
                Return 4
            Else
                Return 0
            End If
        ElseIf colorCount = 2 Then
            If brightness < 0.03 Then
                Return 15
            Else
                Return 0
            End If
        Else
            Throw New Exception("Invalid color count")
        End If
    End Function

    Private Sub PhoneCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PhoneCombo.SelectedIndexChanged
        ' Preset entries force fixed indices and lock both combos, while "Other" unlocks them and
        ' keeps the current choices.
        If Me.PhoneCombo.SelectedItem.contains("Other") Then
            Me.ColorCombo.Enabled = True
            Me.SizeCombo.Enabled = True
        ElseIf Me.PhoneCombo.SelectedItem.contains("T26") Then
            Me.ColorCombo.SelectedIndex = 0
            Me.SizeCombo.SelectedIndex = 0
            Me.ColorCombo.Enabled = False
            Me.SizeCombo.Enabled = False
        ElseIf Me.PhoneCombo.SelectedItem.contains("T28") Then
            Me.ColorCombo.SelectedIndex = 1
            Me.SizeCombo.SelectedIndex = 1
            Me.ColorCombo.Enabled = False
            Me.SizeCombo.Enabled = False
        End If
    End Sub

    Private Sub InputBrowse_Click(sender As Object, e As EventArgs) Handles InputBrowse.Click
        Dim browser As New OpenFileDialog
        browser.Filter = "Bitmap Images (*.png,*.bmp)|*.png;*.bmp|All Files (*.*)|*.*"
        browser.FilterIndex = 0
        browser.Title = "File to be converted to DOB"
        If browser.ShowDialog() = DialogResult.OK Then
            Me.InputPath.Text = browser.FileName
            Me.OutputPath.Text = Path.GetDirectoryName(browser.FileName) & "\" & Path.GetFileNameWithoutExtension(browser.FileName) & ".DOB"
            ' At a drive root, GetDirectoryName already ends in a backslash, so "C:\" & "\" gives
            ' "C:\\", which this collapses.
            Me.OutputPath.Text = Me.OutputPath.Text.Replace(":\\", ":\")
        End If
    End Sub

    Private Sub OutputBrowse_Click(sender As Object, e As EventArgs) Handles OutputBrowse.Click
        Dim browser As New SaveFileDialog
        browser.Filter = "DOB Files (*.dob)|*.dob"
        browser.FilterIndex = 0
        browser.OverwritePrompt = True
        If browser.ShowDialog() = DialogResult.OK Then
            Me.OutputPath.Text = browser.FileName
        End If
    End Sub
End Class
