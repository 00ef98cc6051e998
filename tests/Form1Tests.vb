Imports System.IO
Imports System.Reflection

''' <summary>
''' Drives Form1 as the program joins it: a shown form, text typed into its boxes and PerformClick
''' on its buttons. The controls are private fields (WithEvents ones are private properties).
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own instance of this class, so every fact starts from a fresh Form1, and
    ''' Dispose releases that form afterwards.
    ''' </summary>
    Private ReadOnly form As New Form1()

    Public Sub New()
        ' The form must be shown because the Visible checks depend on it, and PerformClick only
        ' raises Click when the button can be selected.
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
    End Sub

    ''' <summary>
    ''' Looks first for a non-public instance property, then for a field with that name. If the name
    ''' is neither, GetField returns Nothing and the call throws. The Object value is converted to T
    ''' on return.
    ''' </summary>
    Private Function Control(Of T)(name As String) As T
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim member As PropertyInfo = GetType(Form1).GetProperty(name, flags)
        If member IsNot Nothing Then Return member.GetValue(form)
        Return GetType(Form1).GetField(name, flags).GetValue(form)
    End Function

    ''' <summary>
    ''' Returns the whole list box after the click, so tests compare the exact items in order; Cast
    ''' throws if an item is not a String.
    ''' </summary>
    Private Function Click(button As String) As String()
        Control(Of Button)(button).PerformClick()
        Return Control(Of ListBox)("List1").Items.Cast(Of String)().ToArray()
    End Function

    ''' <summary>
    ''' Types the count and clicks Command5 to bring up the letter boxes. It then fills boxes 0 to
    ''' letters.Length - 1 in order, where an empty string means a blank box. Later boxes keep
    ''' whatever text they already had.
    ''' </summary>
    Private Sub SetUpLine(count As String, ParamArray letters As String())
        Control(Of TextBox)("Text5").Text = count
        Click("Command5")
        For i As Integer = 0 To letters.Length - 1
            ' Text6 is an array of boxes indexed from 0; here box i receives letter i.
            Control(Of TextBox())("Text6")(i).Text = letters(i)
        Next
    End Sub

    ''' <summary>
    ''' Icons are compared by their saved bytes, because two Icon objects loaded from the same file
    ''' are different references.
    ''' </summary>
    Private Shared Function IconBytes(icon As Drawing.Icon) As Byte()
        Using stream As New MemoryStream()
            icon.Save(stream)
            Return stream.ToArray()
        End Using
    End Function

    <Fact>
    Public Sub Start_OpensTitledWindowWithIcon()
        Assert.True(form.Visible)
        Assert.Equal("Word Searcher", form.Text)
        ' The expected icon is read from 1.ico in the test program's startup folder.
        Assert.Equal(IconBytes(New Drawing.Icon(Path.Combine(Application.StartupPath, "1.ico"))),
                     IconBytes(form.Icon))
    End Sub

    <Fact>
    Public Sub BeginningWith_ListsWordsOfThatStart()
        Control(Of TextBox)("Text1").Text = "play"
        Assert.Equal({"play", "player", "playing"}, Click("Command1"))
    End Sub

    <Fact>
    Public Sub EndingWith_ListsWordsOfThatEnd()
        Control(Of TextBox)("Text2").Text = "art"
        Assert.Equal({"art", "cart", "heart", "part", "start"}, Click("Command2"))
    End Sub

    <Fact>
    Public Sub WithPart_ListsWordsHoldingIt()
        Control(Of TextBox)("Text3").Text = "ound"
        Assert.Equal({"around", "found", "ground", "round", "sound"}, Click("Command3"))
    End Sub

    <Fact>
    Public Sub EmptySearchBoxes_ShowOnlyNoResults()
        For Each button As String In {"Command1", "Command2", "Command3"}
            Assert.Equal({"<< No Results >>"}, Click(button))
        Next
    End Sub

    <Fact>
    Public Sub Unscramble_ListsAnagrams()
        Control(Of TextBox)("Text4").Text = "stop"
        Assert.Equal({"post", "pots", "spot", "stop", "tops"}, Click("Command4"))
    End Sub

    <Fact>
    Public Sub Unscramble_UsesEachTypedLetterOnce()
        ' "onto" needs two o's: one typed o is not enough, two are.
        Control(Of TextBox)("Text4").Text = "tone"
        Assert.Equal({"note", "tone"}, Click("Command4"))
        Control(Of TextBox)("Text4").Text = "noto"
        Assert.Equal({"onto"}, Click("Command4"))
    End Sub

    <Fact>
    Public Sub SetupLine_ShowsThatManyBoxes()
        SetUpLine("5")
        Dim boxes As TextBox() = Control(Of TextBox())("Text6")
        ' A count of "5" must show boxes 0 to 4 and keep the sixth hidden.
        Assert.Equal({True, True, True, True, True, False}, boxes.Take(6).Select(Function(b) b.Visible))
        Assert.True(Control(Of Button)("Command6").Visible)
        Assert.True(Control(Of Button)("Command7").Visible)
        Assert.False(Control(Of Button)("Command5").Visible)
    End Sub

    <Fact>
    Public Sub SetupLine_RefusesCountNotNumericOr16()
        For Each count As String In {"x", "16"}
            Dim shown As String = Nothing
            ' The message box is modal: a timer, ticking in its loop, reads its title and closes it.
            Using closer As New Timer() With {.Interval = 100}
                ' Closes every open form except the test form and keeps the title of the last one
                ' closed in shown.
                AddHandler closer.Tick, Sub()
                                            For Each open As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                                If open IsNot form Then shown = open.Text : open.Close()
                                            Next
                                        End Sub
                closer.Start()
                ' SetUpLine blocks in the message box's modal loop until the timer closes it; with
                ' no letters given, no Text6 box is touched.
                SetUpLine(count)
            End Using
            ' If shown is still Nothing, no other window opened and the assertion fails.
            Assert.Equal("Validation Error", shown)
            Assert.False(Control(Of Button)("Command6").Visible)
        Next
    End Sub

    <Fact>
    Public Sub CrosswordSearch_FillsBlanks()
        SetUpLine("3", "c", "", "t")
        ' The blank second box lets any letter fill that place, and the matches follow a header
        ' line.
        Assert.Equal({"<< Possible answers >>", "cat", "cot", "cut"}, Click("Command6"))
    End Sub

    <Fact>
    Public Sub CrosswordSearch_KeepsToTheLengthOrShowsNoResults()
        SetUpLine("3", "c", "a")
        Assert.Equal({"<< Possible answers >>", "cab", "can", "cap", "car", "cat"}, Click("Command6"))
        ' The count is still 3, so only the first letter changes to q, which must leave no
        ' matches.
        Control(Of TextBox())("Text6")(0).Text = "q"
        Assert.Equal({"<< No Results >>"}, Click("Command6"))
    End Sub

    <Fact>
    Public Sub NewWord_ReturnsToLetterCount()
        SetUpLine("3", "c")
        ' Clicking Command7 empties the list.
        Assert.Empty(Click("Command7"))
        Assert.True(Control(Of TextBox)("Text5").Visible)
        Assert.True(Control(Of Button)("Command5").Visible)
        Assert.False(Control(Of Button)("Command6").Visible)
        Assert.False(Control(Of TextBox())("Text6")(0).Visible)
    End Sub

    <Fact>
    Public Sub NewWord_ClearsTheLastWordsLetters()
        SetUpLine("3", "c")
        Click("Command7")
        SetUpLine("3")
        ' The second setup types no letters, so "act" appears only if the earlier "c" was cleared.
        Assert.Contains("act", Click("Command6"))
    End Sub

End Class
