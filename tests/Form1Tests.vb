Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

Public Class Form1Tests
    ''' <summary>
    ''' xUnit makes a new instance of the class for each test, so each test writes into its own
    ''' random folder under the temp path, which is created when this field is initialised.
    ''' </summary>
    Private ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName

    ''' <summary>
    ''' Showing the form creates its handle and raises Load, so whatever the form sets up there is
    ''' in place before the tests read the controls.
    ''' </summary>
    Private Function Shown() As Form1
        Dim form As New Form1
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' Searches the form's whole control tree by name and casts the first match, so a name that is
    ''' not found throws instead of returning Nothing.
    ''' </summary>
    Private Function Control(Of T As Control)(form As Form1, name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    ' Draws a picture, white but for the given pixels, and saves it as PNG.
    Private Function Picture(width As Integer, height As Integer, ParamArray pixels() As Tuple(Of Integer, Integer, Color)) As String
        ' Every call writes the same file name, so a later picture overwrites an earlier one, and
        ' the messages checked later name "picture.png".
        Dim file As String = Path.Combine(folder, "picture.png")
        Using bitmap As New Bitmap(width, height)
            Using graphics As Graphics = Graphics.FromImage(bitmap)
                graphics.Clear(Color.White)
            End Using
            For Each pixel In pixels
                bitmap.SetPixel(pixel.Item1, pixel.Item2, pixel.Item3)
            Next
            bitmap.Save(file, Imaging.ImageFormat.Png)
        End Using
        Return file
    End Function

    ' Clicks Convert, closes the message box it opens and returns "caption: message".
    Private Function Convert(form As Form1, input As String, output As String) As String
        Control(Of TextBox)(form, "InputPath").Text = input
        Control(Of TextBox)(form, "OutputPath").Text = output
        Dim message As String = Nothing
        ' PerformClick runs the handler synchronously and the message box blocks inside it, but
        ' its modal loop still pumps messages, so this form timer ticks on the UI thread while the
        ' box is open.
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick,
                Sub()
                    For Each open As Form In Application.OpenForms
                        ' Any open form other than the one under test is taken as the message box,
                        ' and the timer is stopped first so a later tick cannot read or close it
                        ' again.
                        If open IsNot form Then
                            timer.Stop()
                            ' Mono's message box keeps its text in the field msgbox_text.
                            message = open.Text & ": " & CStr(open.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(open))
                            open.Close()
                            Exit For
                        End If
                    Next
                End Sub
            timer.Start()
            Control(Of Button)(form, "ConvertButton").PerformClick()
        End Using
        ' Stays Nothing if the click completed without another form opening while it ran.
        Return message
    End Function

    Private Sub AssertLists(form As Form1, size As String, colors As String, enabled As Boolean)
        Assert.Equal(size, Control(Of ComboBox)(form, "SizeCombo").SelectedItem)
        Assert.Equal(colors, Control(Of ComboBox)(form, "ColorCombo").SelectedItem)
        Assert.Equal(enabled, Control(Of ComboBox)(form, "SizeCombo").Enabled)
        Assert.Equal(enabled, Control(Of ComboBox)(form, "ColorCombo").Enabled)
    End Sub

    <Fact>
    Public Sub StartsWithT26Locked()
        Using form As Form1 = Shown()
            Assert.Equal("Convert PNG files to DOB files for Yealink Phones", form.Text)
            Assert.Equal("T26", Control(Of ComboBox)(form, "PhoneCombo").SelectedItem)
            AssertLists(form, "132 x 64 pixels", "2 (black and white)", False)
        End Using
    End Sub

    <Fact>
    Public Sub PhoneChoiceSetsAndLocksTheLists()
        Using form As Form1 = Shown()
            Control(Of ComboBox)(form, "PhoneCombo").SelectedItem = "T28"
            AssertLists(form, "236 x 82 pixels", "4 (black, dark gray, light gray, white)", False)
            ' Choosing Other keeps the size and colours left by T28 but unlocks both lists.
            Control(Of ComboBox)(form, "PhoneCombo").SelectedItem = "Other"
            AssertLists(form, "236 x 82 pixels", "4 (black, dark gray, light gray, white)", True)
        End Using
    End Sub

    <Fact>
    Public Sub ConvertsT26PictureRowByRowTwoPixelsAByte()
        Dim output As String = Path.Combine(folder, "t26.dob")
        Using form As Form1 = Shown()
            ' Black at both ends of row 0 and at the start of row 1 checks the nibble order and
            ' the row boundary.
            Dim input As String = Picture(132, 64, Tuple.Create(0, 0, Color.Black), Tuple.Create(131, 0, Color.Black), Tuple.Create(0, 1, Color.Black))
            Assert.Equal("Done: Image converted", Convert(form, input, output))
        End Using
        Dim dob As Byte() = File.ReadAllBytes(output)
        ' 132 pixels at two per byte give 66 bytes a row, times 64 rows, after a two-byte header
        ' holding the width and height.
        Assert.Equal(2 + 66 * 64, dob.Length)
        ' The first data byte is &HF because black pixel (0,0) goes into the low nibble as F and
        ' white pixel 1 into the high nibble as 0.
        Assert.Equal(New Byte() {132, 64, &HF, 0}, dob.Take(4).ToArray())
        ' Row 0 ends with black, row 1 starts with it.
        Assert.Equal(New Byte() {0, &HF0, &HF, 0}, dob.Skip(66).Take(4).ToArray())
    End Sub

    <Fact>
    Public Sub ConvertsT28PictureToFourShades()
        Dim output As String = Path.Combine(folder, "t28.dob")
        Using form As Form1 = Shown()
            Control(Of ComboBox)(form, "PhoneCombo").SelectedItem = "T28"
            Dim input As String = Picture(236, 82, Tuple.Create(0, 0, Color.Black), Tuple.Create(1, 0, Color.FromArgb(64, 64, 64)), Tuple.Create(2, 0, Color.FromArgb(192, 192, 192)))
            Assert.Equal("Done: Image converted", Convert(form, input, output))
        End Using
        Dim dob As Byte() = File.ReadAllBytes(output)
        ' 236 pixels give 118 bytes a row, times 82 rows, plus the header.
        Assert.Equal(2 + 118 * 82, dob.Length)
        ' Black gives F, gray 64 gives A, gray 192 gives 4 and white gives 0, so &HAF holds pixels
        ' 0 and 1 and &H4 holds pixels 2 and 3.
        Assert.Equal(New Byte() {236, 82, &HAF, &H4, 0}, dob.Take(5).ToArray())
    End Sub

    <Fact>
    Public Sub TranslatesGreyToWhiteInTwoColoursAndRefusesOtherCounts()
        Using form As New Form1
            ' With two colours, a dark gray of 64 still gives 0, the value white has in the files.
            Assert.Equal(CByte(0), form.Translate(Color.FromArgb(64, 64, 64), 2))
            ' xUnit's Throws matches the exact type, so Translate must throw System.Exception
            ' itself and not a subclass.
            Assert.Throws(Of Exception)(Function() form.Translate(Color.Black, 3))
        End Using
    End Sub

    <Fact>
    Public Sub RejectsWrongSizeNonPictureAndEmptyOutputWithoutWriting()
        Dim output As String = Path.Combine(folder, "rejected.dob")
        Dim text As String = Path.Combine(folder, "notes.png")
        File.WriteAllText(text, "no picture")
        Using form As Form1 = Shown()
            ' T26 is the default and expects 132 x 64, so a 236 x 82 picture is refused by its
            ' size.
            Assert.Equal("Invalid Input File: The input file (picture.png) isn't the proper height and width", Convert(form, Picture(236, 82), output))
            Assert.StartsWith("Invalid Input File: Unable to open ""notes.png"" (", Convert(form, text, output))
            ' An empty output path cannot be created, and the message quotes the path before a
            ' parenthesised detail.
            Assert.StartsWith("Invalid Output File: Unable to create """" (", Convert(form, Picture(132, 64), ""))
        End Using
        ' None of the three refusals may leave an output file behind.
        Assert.False(File.Exists(output))
    End Sub
End Class
